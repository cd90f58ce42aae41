' Stands in for System.Data.OleDb with the Microsoft.Jet.OLEDB.4.0 provider (Access .mdb files), which
' Mono does not implement: the classes and members the program calls, handing on to Mono.Data.Sqlite.
' One SQLite file stands for one .mdb at the path the connection string gives.
Imports System.Data
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Jet.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Friend Sqlite As SqliteConnection
        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
            End Get
        End Property

        Public Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("La conexión ya está abierta.")
            Dim ruta = Fichero(ConnectionString)
            If Not File.Exists(ruta) Then Throw New FileNotFoundException("No se encuentra el archivo '" & ruta & "'.", ruta)
            Sqlite = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = ruta}.ConnectionString)
            Sqlite.Open()
            Try
                ' Reading the schema fails at once on a file that is not one of the stand-in's.
                JetSql.Ejecutar(Sqlite, "PRAGMA foreign_keys=ON; SELECT count(*) FROM sqlite_master")
            Catch
                Close()
                Throw
            End Try
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>Tables (TABLE_NAME, TABLE_TYPE) or Columns (TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION);
        ''' restriction 3 is the table name, 4 the table type.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim nombre = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, TryCast(restrictions(2), String), Nothing)
            Dim tipo = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3, TryCast(restrictions(3), String), Nothing)
            Dim tablas = JetSql.Leer(Abierta(), "SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!' AND (? IS NULL OR name=? COLLATE NOCASE) AND (? IS NULL OR upper(type)=upper(?)) ORDER BY name", nombre, nombre, tipo, tipo)
            Dim dt As New DataTable
            dt.Columns.Add("TABLE_NAME")
            If schema = OleDbSchemaGuid.Tables Then
                dt.Columns.Add("TABLE_TYPE")
                For Each t As DataRow In tablas.Rows
                    dt.Rows.Add(t(0), t(1))
                Next
            ElseIf schema = OleDbSchemaGuid.Columns Then
                dt.Columns.Add("COLUMN_NAME")
                dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
                For Each t As DataRow In tablas.Rows
                    For Each c As DataRow In JetSql.Leer(Sqlite, "PRAGMA table_info(" & JetSql.Q(t(0)) & ")").Rows
                        dt.Rows.Add(t(0), c("name"), c("cid") + 1)
                    Next
                Next
            Else
                Throw New NotSupportedException(schema.ToString())
            End If
            Return dt
        End Function

        Friend Function Abierta() As SqliteConnection
            If Sqlite Is Nothing Then Throw New InvalidOperationException("La conexión no está abierta.")
            Return Sqlite
        End Function

        ''' <summary>The file named by Data Source, with Windows separators turned into this system's.</summary>
        Friend Shared Function Fichero(ByVal cadena As String) As String
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = cadena}
            Dim ruta = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), "")
            If ruta = "" Then Throw New ArgumentException("Falta Data Source en la cadena de conexión.")
            Return ruta.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Class

    ''' <summary>Parameters are positional (? or @name in the text), as with Jet.</summary>
    Public Class OleDbParameterCollection
        Inherits List(Of DbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As DbParameter
            Dim p As New SqliteParameter(parameterName, value)
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            If JetSql.DDL(Connection.Abierta(), CommandText) Then Return 0
            Using c = Preparar()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using c = Preparar()
                Return c.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As DbDataReader
            Return Preparar().ExecuteReader()
        End Function

        Private Function Preparar() As SqliteCommand
            Dim c As New SqliteCommand(JetSql.Traducir(CommandText), Connection.Abierta())
            For Each p In Parameters
                Dim s As New SqliteParameter With {.Value = p.Value}
                OleDbDataAdapter.ValorJet(s)
                c.Parameters.Add(s)
            Next
            Return c
        End Function
    End Class

    ''' <summary>Fill runs any statement (SELECT fills a table; DML and DDL give no table); Update
    ''' writes back through the commands the OleDbCommandBuilder derives from the table's key.</summary>
    Public Class OleDbDataAdapter
        Friend ReadOnly Interno As New SqliteDataAdapter
        Private ReadOnly sql As String
        Private ReadOnly conexion As OleDbConnection

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            sql = selectCommandText
            conexion = selectConnection
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            If JetSql.DDL(conexion.Abierta(), sql) Then Return 0
            Interno.SelectCommand = New SqliteCommand(JetSql.Traducir(sql), conexion.Sqlite)
            Return Interno.Fill(dataSet)
        End Function

        Public Function Update(ByVal dataSet As DataSet) As Integer
            ' Added here so that it runs after the command builder has filled in the parameters.
            AddHandler Interno.RowUpdating, AddressOf AntesDeGrabar
            Try
                Return Interno.Update(dataSet)
            Finally
                RemoveHandler Interno.RowUpdating, AddressOf AntesDeGrabar
            End Try
        End Function

        Private Sub AntesDeGrabar(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            If e.Command Is Nothing Then Return
            For Each p As SqliteParameter In e.Command.Parameters
                ' A Yes/No field holds No where the row has Null.
                If p.Value Is DBNull.Value AndAlso p.SourceColumn <> "" AndAlso e.Row.Table.Columns.Contains(p.SourceColumn) AndAlso
                   e.Row.Table.Columns(p.SourceColumn).DataType Is GetType(Boolean) AndAlso p.DbType = DbType.Boolean Then p.Value = False
                ValorJet(p)
            Next
        End Sub

        ''' <summary>Jet keeps True as -1.</summary>
        Friend Shared Sub ValorJet(ByVal p As SqliteParameter)
            If TypeOf p.Value Is Boolean Then
                p.DbType = DbType.Int32
                p.Value = If(CBool(p.Value), -1, 0)
            End If
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Private ReadOnly interno As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            interno = New SqliteCommandBuilder(adapter.Interno)
        End Sub
    End Class

End Namespace
