''' <summary>
''' Loads every row of the cuentas table into a list of Cuenta objects sharing one DataSet, with
''' typed list access over CollectionBase. Lookups of the principal account and of the account
''' flagged TieneRecibidos run fresh queries and return a separately loaded Cuenta; Contains and
''' Remove rely on Cuenta.Equals, so such an object still matches the list entry with the same
''' idcuenta. Setting the flag by id clears it on every account first.
''' </summary>
Public Class Cuentas
    Inherits CollectionBase

    Public Sub New()
        Dim strselect As String
        strselect = "select * from cuentas"
        Dim ds As DataSet = BBDD.consulta(strselect)

        If ds Is Nothing Then Exit Sub

        Dim dr As DataRow

        Dim cta As Cuenta
        ' All members wrap rows of this one table, so any member's update passes the whole DataSet
        ' to Actualizar.
        For Each dr In ds.Tables(0).Rows
            cta = New Cuenta(dr)
            Add(cta)
        Next
    End Sub

    Public Sub New(ByVal db As clsBBDD)
        Dim strselect As String
        strselect = "select * from cuentas"
        Dim ds As DataSet
        ' Without a connection the shared BBDD is queried.
        If db Is Nothing Then
            ds = BBDD.consulta(strselect)
        Else
            ds = db.consulta(strselect)
        End If

        If ds Is Nothing Then Exit Sub

        Dim dr As DataRow

        Dim cta As Cuenta
        For Each dr In ds.Tables(0).Rows
            cta = New Cuenta(dr)
            Add(cta)
        Next
    End Sub

    Public Function Count() As Integer
        Return List.Count
    End Function

    Public Function Add(ByVal objalarma As Cuenta) As Integer
        Return List.Add(objalarma)
    End Function

    Public Function Contains(ByVal objalarma As Cuenta) As Boolean
        Return List.Contains(objalarma)
    End Function

    Public Sub Insert(ByVal index As Integer, _
                      ByVal objalarma As Cuenta)
        List.Insert(index, objalarma)
    End Sub

    Default Public Property Item(ByVal index _
         As Integer) As Cuenta
        Get
            Return CType(List(index), Cuenta)
        End Get
        Set(ByVal Value As Cuenta)
            List(index) = Value
        End Set
    End Property

    Public Sub Remove(ByVal objalarma As Cuenta)
        List.Remove(objalarma)
    End Sub

    Public Function CuentaPrincipal() As Cuenta
        Dim ds As DataSet = BBDD.consulta("select idCuenta from cuentas where principal=true")
        ' Returns Nothing when the query fails or no account is principal; with several, the first
        ' row returned is used.
        If ds Is Nothing Then Exit Function
        If ds.Tables(0).Rows.Count = 0 Then Exit Function

        ' Only the id is read here; the Cuenta constructor loads the full row with a second query.
        Return New Cuenta(CLng(ds.Tables(0).Rows(0)(0)))
    End Function

    Public Function CuentaImap() As Cuenta
        Dim ds As DataSet = BBDD.consulta("select idCuenta from cuentas where TieneRecibidos=1")
        If ds Is Nothing Then Exit Function
        If ds.Tables(0).Rows.Count = 0 Then Exit Function

        Return New Cuenta(CLng(ds.Tables(0).Rows(0)(0)))
    End Function
    Public Function ClearCuentaImap() As Boolean
        BBDD.consulta("update cuentas set TieneRecibidos=0")
    End Function
    Public Function SetCuentaImap(ByVal idCuenta As Long) As Boolean
        ClearCuentaImap()

        ' An id with no row gives a new Cuenta, so update would insert a new account carrying the
        ' flag.
        Dim cta As New Cuenta(idCuenta)
        Return SetCuentaImap(cta)
    End Function
    ''' <summary>
    ''' Sets the flag without clearing others; returns False for Nothing and True after update
    ''' whatever its outcome.
    ''' </summary>
    Public Function SetCuentaImap(ByVal cta As Cuenta) As Boolean
        If cta Is Nothing Then Exit Function

        cta.DR("TieneRecibidos") = 1
        cta.update()
        Return True
    End Function
End Class
