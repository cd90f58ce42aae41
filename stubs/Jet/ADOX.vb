' Stands in for ADOX.Catalog (Microsoft ADO Ext. for DDL, COM), which creates a Jet .mdb file: here
' an empty database file of the Jet stand-in (Jet.OleDb).
Namespace ADOX

    Public Class Catalog
        ''' <summary>Creates the database named by Data Source and returns an open connection to it.</summary>
        Public Function Create(ByVal ConnectString As String) As Jet.OleDb.OleDbConnection
            Dim ruta = Jet.OleDb.OleDbConnection.Fichero(ConnectString)
            If System.IO.File.Exists(ruta) Then Throw New System.IO.IOException("La base de datos ya existe: " & ruta)
            ' An empty file is an empty SQLite database.
            System.IO.File.Create(ruta).Close()
            Dim cn As New Jet.OleDb.OleDbConnection(ConnectString)
            cn.Open()
            Return cn
        End Function
    End Class

End Namespace
