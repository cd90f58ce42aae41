' Wraps one row of the enviados table so it can be loaded by id, edited through DR and written
' back. A constructor queries by idMensajeEnviado and keeps either the matching row or, when none
' matches, a fresh row of the same table flagged as new. update adds a new row to its table before
' saving, and delete marks the row deleted and saves.
Namespace BandejaEnviados
Public Class MensajeEnviados
    Private vdr As DataRow
    Private EsNuevo As Boolean

    Sub New(ByVal id As Long)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        ds = bbdd.consulta("select * from enviados where idMensajeEnviado=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        ' One match is edited in place. Zero matches gives a detached new row for this table,
        ' marked EsNuevo. A failed query or several matches leaves vdr Nothing, so DR returns
        ' Nothing.
        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub

    Sub New(ByVal id As Long, ByVal db As clsBBDD)
        Dim bbdd As clsBBDD = db
        Dim ds As DataSet

        ds = bbdd.consulta("select * from enviados where idMensajeEnviado=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub
    Sub New(ByVal id As Long, ByVal newConnection As Boolean)
        Dim bbdd As clsBBDD = Conexiones.BBDD
        Dim ds As DataSet

        ds = bbdd.consulta("select * from enviados where idMensajeEnviado=" & id)

        If ds Is Nothing Then
            Exit Sub
        End If

        If ds.Tables(0).Rows.Count = 1 Then
            vdr = ds.Tables(0).Rows(0)
        ElseIf ds.Tables(0).Rows.Count = 0 Then
            vdr = ds.Tables(0).NewRow

            EsNuevo = True
        End If
    End Sub

    Sub New(ByVal dr As DataRow)
        vdr = dr
    End Sub

    ReadOnly Property DR() As DataRow
        Get
            Return vdr
        End Get
    End Property

    Function update() As Conexiones.MessageDB
        If EsNuevo Then
            vdr.Table.DataSet.Tables(0).Rows.Add(vdr)
        End If

        ' The cast assumes the row's DataSet is a dataset2, whose DB saves the whole DataSet, so
        ' any other pending changes in it are written too.
        CType(vdr.Table.DataSet, dataset2).DB.Actualizar(vdr.Table.DataSet)

        Return CType(vdr.Table.DataSet, dataset2).DB.ErrorMensajes
    End Function


    Sub delete()
        Dim ds As dataset2 = vdr.Table.DataSet
        vdr.Delete()
        ds.DB.Actualizar(ds)
    End Sub
End Class
End Namespace
