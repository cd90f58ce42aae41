' Stands in for DAO.DBEngineClass (Data Access Objects, COM) CompactDatabase, on the Jet stand-in's
' SQLite files (Jet.OleDb).
Imports Mono.Data.Sqlite

Namespace DAO

    Public Class DBEngineClass
        ''' <summary>Writes a compacted copy of SrcName to DstName, which must not exist.</summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String)
            Dim destino = DstName.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
            If System.IO.File.Exists(destino) Then Throw New System.IO.IOException("La base de datos ya existe: " & destino)
            Dim cn As New Jet.OleDb.OleDbConnection("Data Source=" & SrcName)
            cn.Open()
            Try
                Using c As New SqliteCommand("VACUUM INTO ?", cn.Sqlite)
                    c.Parameters.Add(New SqliteParameter With {.Value = destino})
                    c.ExecuteNonQuery()
                End Using
            Finally
                cn.Close()
            End Try
        End Sub
    End Class

End Namespace
