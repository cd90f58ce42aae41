''' <summary>
''' Records, deletes and flags received SMS messages stored in the SMSRecibidos table, each
''' identified by an account id and a UID. Every method runs its own query through BBDD and saves
''' through the returned dataset2's DB object, so calls share no state. Flags 0 marks a message
''' unread and 1 read; only NumMensajesSinLeer uses the account id given to the constructor, while
''' the others take it as a parameter.
''' </summary>
Public Class SMSRecibidos
    Dim EsNuevo As Boolean
    Dim _idCuenta As Long

    Public Sub New(ByVal id As Long)
        _idCuenta = id
    End Sub

    Public Function AddSMS(ByVal idCuentaMelbetoSMS As Long, ByVal UID As Long, ByVal FechaMensaje As Date, ByVal De As String, ByVal Texto As String, ByVal Para As String) As Boolean
        ' The account's existing rows are fetched only to obtain a table with the right schema and
        ' a dataset2 bound to the database; none of them is changed.
        Dim ds As DataSet = BBDD.consulta("select * from SMSRecibidos where idCuentaMelbetoSMS=" & idCuentaMelbetoSMS)

        If ds Is Nothing Then Exit Function

        Dim dr As DataRow = ds.Tables(0).NewRow


        dr("idCuentaMelbetoSMS") = idCuentaMelbetoSMS
        dr("UID") = UID

        dr("FechaMensaje") = FechaMensaje
        ' FechaRecepcion is the local time of storing, separate from the message's own date.
        dr("FechaRecepcion") = Now

        dr("DE") = De
        dr("PARA") = Para
        dr("texto") = Texto

        ' New messages start unread.
        dr("Flags") = 0

        ds.Tables(0).Rows.Add(dr)

        ' The returned DataSet must be a dataset2 for this cast to succeed.
        CType(ds, dataset2).DB.Actualizar(ds)

        If CType(ds, dataset2).DB.ErrorMensajes.HayError Then Return False
        Return True
    End Function

    ''' <returns>0 ok, 1 registro no encontrado, 2 error</returns>
    Public Function deleteSMS(ByVal idCuentaMelbetoSMS As Long, ByVal UID As Long) As Integer
        Dim ds As DataSet = BBDD.consulta("select * from SMSRecibidos where UID=" & UID & " AND idCuentaMelbetoSMS=" & idCuentaMelbetoSMS)

        If ds Is Nothing Then Return 2
        If ds.Tables(0).Rows.Count = 0 Then Return 1

        ' If a UID repeats within the account, only the first matching row is deleted.
        ds.Tables(0).Rows(0).Delete()
        CType(ds, dataset2).DB.Actualizar(ds)
        If CType(ds, dataset2).DB.ErrorMensajes.HayError Then Return 2
        Return 0
    End Function

    ''' <returns>0 ok; 1 registro no encontrado; 2 error;</returns>
    Public Function leidoSMS(ByVal idCuentaMelbetoSMS As Long, ByVal UID As Long) As Integer
        Dim ds As DataSet = BBDD.consulta("select * from SMSRecibidos where UID=" & UID & " AND idCuentaMelbetoSMS=" & idCuentaMelbetoSMS)

        If ds Is Nothing Then Return 0
        If ds.Tables(0).Rows.Count = 0 Then Return 1

        ' A message already read also returns 1, and nothing is saved.
        If ds.Tables(0).Rows(0)("Flags") = 1 Then Return 1
        ds.Tables(0).Rows(0)("Flags") = 1
        CType(ds, dataset2).DB.Actualizar(ds)
        If CType(ds, dataset2).DB.ErrorMensajes.HayError Then Return 2
        Return 0
    End Function

    ''' <returns>0 ok; 1 registro no encontrado; 2 error;</returns>
    Public Function noleidoSMS(ByVal idCuentaMelbetoSMS As Long, ByVal UID As Long) As Integer
        Dim ds As DataSet = BBDD.consulta("select * from SMSRecibidos where UID=" & UID & " AND idCuentaMelbetoSMS=" & idCuentaMelbetoSMS)

        If ds Is Nothing Then Return 0
        If ds.Tables(0).Rows.Count = 0 Then Return 1

        ' A message already unread also returns 1, and nothing is saved.
        If ds.Tables(0).Rows(0)("Flags") = 0 Then Return 1
        ds.Tables(0).Rows(0)("Flags") = 0
        CType(ds, dataset2).DB.Actualizar(ds)
        If CType(ds, dataset2).DB.ErrorMensajes.HayError Then Return 2
        Return 0
    End Function

    ''' <returns>Nº mensajes sin leer de esta cuenta</returns>
    Public Function NumMensajesSinLeer() As Long
        Dim ds As DataSet = BBDD.consulta("select count(idCuentaMelbetoSMS) from SMSRecibidos where Flags=0 and idCuentaMelbetoSMS=" & _idCuenta)
        If ds Is Nothing Then Return 0

        ' A count query returns one row whenever it succeeds, so an account with no unread
        ' messages gives 0.
        Return ds.Tables(0).Rows(0)(0)
    End Function
End Class
