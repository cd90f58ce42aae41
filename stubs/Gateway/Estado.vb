' Stand-in for the SMS gateway platform's own store (hosts.md section 1): accounts with their
' credits and senders, sent messages with their delivery state, web lists and contacts, uploaded
' files and the ads, kept in one XML file that is read at start and written after every change.
Imports System.IO

Namespace Gateway
    Public Class Estado
        Public ReadOnly Datos As New DataSet("Gateway")
        Public ReadOnly Fichero As String
        ''' <summary>Folder of the uploaded files, beside the data file.</summary>
        Public ReadOnly Carpeta As String

        Public Sub New(ByVal fichero As String)
            Me.Fichero = Path.GetFullPath(fichero)
            Carpeta = Path.Combine(Path.GetDirectoryName(Me.Fichero), "ficheros")
            Tabla("Cuenta", "usuario", "clave", "saldo:Int64", "saldocontrol:Int64", "movil", "idclient:Int64", "emailnot", "rc", "imap", "act")
            Tabla("Remitente", "usuario", "remitente", "propio", "pred")
            Tabla("Envio", "idreport:Int64", "usuario", "idenvioext", "fecha:DateTime")
            Tabla("Mensaje", "idsend:Int64", "idreport:Int64", "usuario", "clave", "destino", "texto", "remitente", "resultado", "comentario", "creditos:Int64", "fechaenviado:DateTime", "fechaentregado:DateTime")
            Tabla("Lista", "ln:Int64", "usuario", "nombre")
            Tabla("Contacto", "usuario", "numero", "nombre", "apellidos", "sexo", "alias", "email", "localizacion", "etiquetas", "notas", "cp", "fnac", "empresa", "operador")
            Tabla("Miembro", "ln:Int64", "numero")
            Tabla("Fichero", "codigo", "usuario", "nombre", "bytes:Int64", "fecha:DateTime")
            Tabla("Anuncio", "secondsExposition", "bodystyle", "html")
            Tabla("Ajuste", "clave", "valor")
            If File.Exists(Me.Fichero) Then
                Datos.ReadXml(Me.Fichero, XmlReadMode.IgnoreSchema)
            Else
                Inicial()
                Guardar()
            End If
        End Sub

        Private Sub Tabla(ByVal nombre As String, ByVal ParamArray columnas() As String)
            Dim t As DataTable = Datos.Tables.Add(nombre)
            For Each c As String In columnas
                Dim p() As String = c.Split(":"c)
                t.Columns.Add(p(0), Type.GetType("System." & If(p.Length > 1, p(1), "String")))
            Next
        End Sub

        ''' <summary>
        ''' The platform's own demo account, the published version and the ads of a new store.
        ''' </summary>
        Private Sub Inicial()
            Datos.Tables("Cuenta").Rows.Add("demo", "demo2468", 100, 10, "0034600111222", 1001, "demo@melbeto.test", "0", "1", "1")
            Datos.Tables("Remitente").Rows.Add("demo", "DemoSMS", "1", "0")
            Datos.Tables("Remitente").Rows.Add("demo", "MelbetoSMS", "0", "1")
            Datos.Tables("Ajuste").Rows.Add("Version", "4.1.6")
            Datos.Tables("Ajuste").Rows.Add("maxficherokb", "300")
            Datos.Tables("Ajuste").Rows.Add("maxbuzonkb", "5000")
            Datos.Tables("Anuncio").Rows.Add("10", "background-color: #294D73;", "Envíe sus mensajes SMS a contactos y grupos desde Melbeto Mensajes SMS.")
            Datos.Tables("Anuncio").Rows.Add("10", "background-color: #294D73;", "Programe sus envíos y reciba los mensajes de sus clientes en la bandeja de entrada.")
        End Sub

        Public Sub Guardar()
            Datos.WriteXml(Fichero)
        End Sub

        ''' <summary>
        ''' Registers an account (admin path for tests only, never reachable over HTTP): active, no
        ''' IMAP, the platform's generic sender as its only one.
        ''' </summary>
        Public Sub Alta(ByVal usuario As String, ByVal clave As String, ByVal saldo As Long)
            If Cuenta(usuario) IsNot Nothing Then Throw New ArgumentException("La cuenta ya existe: " & usuario)
            Datos.Tables("Cuenta").Rows.Add(usuario, clave, saldo, 0, "", Siguiente("Cuenta", "idclient", 1000), "", "0", "0", "1")
            Datos.Tables("Remitente").Rows.Add(usuario, "MelbetoSMS", "0", "1")
        End Sub

        ''' <summary>The account row, user compared without case; Nothing when not registered.</summary>
        Public Function Cuenta(ByVal usuario As String) As DataRow
            For Each r As DataRow In Datos.Tables("Cuenta").Rows
                If String.Equals(r("usuario"), usuario, StringComparison.OrdinalIgnoreCase) Then Return r
            Next
            Return Nothing
        End Function

        Public Function Filas(ByVal tabla As String, ByVal usuario As String) As DataRow()
            Return Datos.Tables(tabla).Select("usuario = '" & usuario.Replace("'", "''") & "'")
        End Function

        Public Function Siguiente(ByVal tabla As String, ByVal columna As String, Optional ByVal base As Long = 0) As Long
            Dim m As Object = Datos.Tables(tabla).Compute("Max(" & columna & ")", "")
            Return If(IsDBNull(m), base, CLng(m)) + 1
        End Function

        Public Function Ajuste(ByVal clave As String) As String
            Dim r() As DataRow = Datos.Tables("Ajuste").Select("clave = '" & clave & "'")
            Return If(r.Length = 0, "", CStr(r(0)("valor")))
        End Function

        ''' <summary>The web list of this user with that name, created when missing.</summary>
        Public Function Lista(ByVal usuario As String, ByVal nombre As String) As Long
            For Each r As DataRow In Filas("Lista", usuario)
                If String.Equals(r("nombre"), nombre, StringComparison.OrdinalIgnoreCase) Then Return r("ln")
            Next
            Dim ln As Long = Siguiente("Lista", "ln")
            Datos.Tables("Lista").Rows.Add(ln, usuario, nombre)
            Return ln
        End Function

        ''' <summary>Adds the number to the list; False when it was already there.</summary>
        Public Function Asociar(ByVal ln As Long, ByVal numero As String) As Boolean
            If Datos.Tables("Miembro").Select("ln = " & ln & " AND numero = '" & numero & "'").Length > 0 Then Return False
            Datos.Tables("Miembro").Rows.Add(ln, numero)
            Return True
        End Function

        Public Function Contacto(ByVal usuario As String, ByVal numero As String) As DataRow
            For Each r As DataRow In Filas("Contacto", usuario)
                If r("numero") = numero Then Return r
            Next
            Return Nothing
        End Function
    End Class
End Namespace
