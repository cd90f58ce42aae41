''' <summary>
''' Entidad ClsAutentificacion
''' Contiene propiedades y valores de la etiqueta raiz Autentificacion
''' </summary>
Public Class clsRXAutentificacion

    ''' <summary>
    ''' Each of these fields is filled only by CargarDatos or CargarDatosV2 from the first row of
    ''' the Autentificacion table, and each is exposed through a read-only property with the
    ''' matching name.
    ''' </summary>
    Private mvarUsuario As String
    Private mvarTime As String
    Private mvarResultado As String
    Private mvarComentario As String
    Private mvarSaldo As String
    Private mvarIdClient As String
    Private mvarMovil As String
    Private mvarVersion As String

    ''' <summary>
    ''' This trace text grows by one parenthesised value for each field loaded. It is only appended
    ''' to, never cleared here, so loading twice without resetting AuTrace concatenates both runs.
    ''' </summary>
    Private mvarAuTrace As String
    Private mvarSaldoControl As String
    Private mvarRemitenteServer As String

    Private mvarcadd As String
    Private mvarcup As String
    Private mvarcerr As String
    Private mvarRC As String

    ''' <summary>
    ''' Stays 0 unless the act column holds a non-empty value; the mapping is at the end of
    ''' CargarDatos.
    ''' </summary>
    Private mvarACT As Int32 = 0

    Private mvarEmailNot As String
    Private mvarImap As Boolean = False
    ''' <summary>
    ''' This is the only writable property, so a caller can seed or reset the trace before a load
    ''' appends to it.
    ''' </summary>
    Public Property AuTrace() As String
        Get
            AuTrace = mvarAuTrace
        End Get

        Set(ByVal Value As String)
            mvarAuTrace = Value
        End Set
    End Property
    Public ReadOnly Property Version() As String
        Get
            Version = mvarVersion
        End Get
    End Property
    Public ReadOnly Property Saldo() As String
        Get
            Saldo = mvarSaldo
        End Get
    End Property
    Public ReadOnly Property IdClient() As String
        Get
            IdClient = mvarIdClient
        End Get
    End Property
    Public ReadOnly Property Movil() As String
        Get
            Movil = mvarMovil
        End Get
    End Property
    Public ReadOnly Property Comentario() As String
        Get
            Comentario = mvarComentario
        End Get
    End Property
    Public ReadOnly Property Resultado() As String
        Get
            Resultado = mvarResultado
        End Get
    End Property
    Public ReadOnly Property Time() As String
        Get
            Time = mvarTime
        End Get
    End Property
    Public ReadOnly Property Usuario() As String
        Get
            Usuario = mvarUsuario
        End Get
    End Property
    Public ReadOnly Property CADD() As String
        Get
            CADD = mvarcadd
        End Get
    End Property
    Public ReadOnly Property CUP() As String
        Get
            CUP = mvarcup
        End Get
    End Property
    Public ReadOnly Property CERR() As String
        Get
            CERR = mvarcerr
        End Get
    End Property
    Public ReadOnly Property SaldoControl() As String
        Get
            SaldoControl = mvarSaldoControl
        End Get
    End Property
    Public ReadOnly Property RemitenteServer() As String
        Get
            RemitenteServer = mvarRemitenteServer
        End Get
    End Property
    ''' <summary>
    ''' Devuelve 1 si el proveedor SMPP asigno un numero nuevo de celular
    ''' </summary>
    Public ReadOnly Property RC() As String
        Get
            RC = mvarRC
        End Get
    End Property
    ''' <summary>
    ''' 0 means act was absent or empty, 2 means it was "1", and 1 means it held anything else.
    ''' </summary>
    Public ReadOnly Property ACT() As Int32
        Get
            ACT = mvarACT
        End Get
    End Property
    Public ReadOnly Property EmailNot() As String
        Get
            EmailNot = mvarEmailNot
        End Get
    End Property
    Public ReadOnly Property withImap() As Boolean
        Get
            withImap = mvarImap
        End Get
    End Property



    ''' <summary>
    ''' Reads only row 0 of the Autentificacion table, storing each column and appending it to the
    ''' trace in the same order. Only act is checked with Columns.Contains, so any other named
    ''' column that is missing makes DataRow.Item throw. Column values reach the string fields by
    ''' implicit conversion from Object.
    ''' </summary>
    Friend Function CargarDatos(ByVal ds As DataSet) As Boolean

        mvarUsuario = ds.Tables("Autentificacion").Rows(0).Item("Usuario")
        ' Appending through the property getter records the value just stored.
        mvarAuTrace &= "(" & Usuario & ")"


        mvarTime = ds.Tables("Autentificacion").Rows(0).Item("Time")
        mvarAuTrace &= "(" & Time & ")"

        mvarResultado = ds.Tables("Autentificacion").Rows(0).Item("Resultado")
        mvarAuTrace &= "(" & Resultado & ")"

        mvarComentario = ds.Tables("Autentificacion").Rows(0).Item("Comentario")
        mvarAuTrace &= "(" & Comentario & ")"

        ' Resultado is read a second time, so it appears twice in the trace.
        mvarResultado = ds.Tables("Autentificacion").Rows(0).Item("Resultado")
        mvarAuTrace &= "(" & Resultado & ")"

        mvarSaldo = ds.Tables("Autentificacion").Rows(0).Item("Saldo")
        mvarAuTrace &= "(" & Saldo & ")"

        mvarIdClient = ds.Tables("Autentificacion").Rows(0).Item("idclient")
        mvarAuTrace &= "(" & IdClient & ")"

        mvarMovil = ds.Tables("Autentificacion").Rows(0).Item("Movil")
        mvarAuTrace &= "(" & Movil & ")"

        mvarSaldoControl = ds.Tables("Autentificacion").Rows(0).Item("Saldocontrol")
        mvarAuTrace &= "(" & SaldoControl & ")"

        mvarRemitenteServer = ds.Tables("Autentificacion").Rows(0).Item("Remitente")
        mvarAuTrace &= "(" & RemitenteServer & ")"

        mvarVersion = ds.Tables("Autentificacion").Rows(0).Item("Version")
        mvarAuTrace &= "(" & Version & ")"

        ' The stored value is HexToString applied to the raw column, and the trace records that
        ' result rather than the raw text.
        mvarEmailNot = HexToString(ds.Tables("Autentificacion").Rows(0).Item("Emailnot"))

        mvarAuTrace &= "(" & EmailNot & ")"

        mvarRC = ds.Tables("Autentificacion").Rows(0).Item("RC")

        mvarAuTrace &= "(" & RC & ")"

        ' Any value other than "1", including an empty one, gives False.
        mvarImap = IIf(ds.Tables("Autentificacion").Rows(0).Item("imap") = "1", True, False)

        ' A Boolean concatenated into the string shows in the trace as True or False.
        mvarAuTrace &= "(" & withImap & ")"

        ' Act is the only optional column. A missing column and an empty value both give 0.
        ' Otherwise "1" maps to 2 and anything else, such as "0", maps to 1, so an absent flag
        ' stays distinct from an explicit "0".
        If ds.Tables("Autentificacion").Columns.Contains("act") Then
            If ds.Tables("Autentificacion").Rows(0).Item("act") = "" Then
                mvarACT = 0
            Else
                mvarACT = IIf(ds.Tables("Autentificacion").Rows(0).Item("act") = "1", 2, 1)
            End If
        Else
            mvarACT = 0
        End If
        mvarAuTrace &= "(" & ACT & ")"

    End Function
    ''' <summary>
    ''' A shorter load that reads only Usuario, Resultado and Comentario. Every other field keeps
    ''' what an earlier load or its initializer left. The ACT entry in the trace is therefore 0
    ''' unless CargarDatos already ran on this instance.
    ''' </summary>
    Friend Function CargarDatosV2(ByVal ds As DataSet) As Boolean

        mvarUsuario = ds.Tables("Autentificacion").Rows(0).Item("Usuario")
        mvarAuTrace &= "(" & Usuario & ")"

        mvarResultado = ds.Tables("Autentificacion").Rows(0).Item("Resultado")
        mvarAuTrace &= "(" & Resultado & ")"

        mvarComentario = ds.Tables("Autentificacion").Rows(0).Item("Comentario")
        mvarAuTrace &= "(" & Comentario & ")"

        mvarAuTrace &= "(" & ACT & ")"


    End Function
End Class
