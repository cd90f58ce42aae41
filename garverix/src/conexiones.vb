Imports Jet.OleDb
Imports OleDb = Jet.OleDb
Imports System.Windows.Forms
Imports LOG

Public Module Conexiones
    Public Structure MessageDB
        Dim HayError As Boolean
        Dim numError As Long
        Dim mensaje As String
    End Structure
    Public BBDD As New clsBBDD
    Public BBDDSMSPremium As New clsBBDD
    Public BBDDEnvio As New clsBBDD
    Public Class clsConfig : Inherits garverix.clsConfig : End Class
End Module

''' <summary>
''' Holds one OLE DB connection per instance and reuses it while it stays open. Each query replaces
''' ds, da and cmd, so the instance only keeps the adapter of its latest query.
''' </summary>
Public Class clsBBDD
    Dim cmd As OleDbCommandBuilder
    Dim da As OleDbDataAdapter
    Dim ds As dataset2
    Dim CN As New OleDbConnection
    Public errorConexion As Boolean
    Public ErrorMensajes As MessageDB
    Dim newdisplay As Boolean

    Public Function conectar() As OleDbConnection

        ' An already open connection is returned as it is. The path is only read when a new
        ' connection has to be opened.
        If CN.State <> ConnectionState.Open Then
            Dim config As New clsConfig

            Try
                CN = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & config.read(clsConfig.TipoConfig.usuario, "pathdb").Trim & ";Jet OLEDB:Database Password=;")
                CN.Open()
                errorConexion = False

            Catch ex As Exception
                If newdisplay = False Then
                    ' A failure while logging is swallowed so that errorConexion is still set
                    ' below.
                    Try
                        log.newLog(clsLogsEvent.eModoLog.logfile, clsLogsEvent.eTipoLog._Error, "Error al conectar con la Base de Datos (" & config.read(clsConfig.TipoConfig.usuario, "pathdb").Trim & "): " & ex.Source & " - " & ex.Message, ex)
                    Catch ex2 As Exception

                    End Try

                End If

                ' On failure the closed connection is still returned, so callers must check
                ' errorConexion rather than the returned object.
                CN.Close()
                errorConexion = True

            End Try

        End If

        Return CN

    End Function

    ''' <summary>
    ''' The database argument is ignored while a connection is already open, even one to a different
    ''' file. Unlike the other overload, this one also shows a message box on failure.
    ''' </summary>
    Public Function conectar(ByVal database As String) As OleDbConnection


        If CN.State <> ConnectionState.Open Then


            Try
                Dim config As New clsConfig
                CN = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & database & ";Jet OLEDB:Database Password=;")
                CN.Open()
                errorConexion = False
            Catch ex As Exception

                log.newLog(clsLogsEvent.eModoLog.logfile, clsLogsEvent.eTipoLog._Error, "Error al conectar con la Base de Datos (" & database & "): " & Err.Number & " - " & Err.Description, ex)
                MsgBox("Error al conectar con la Base de Datos." & vbCrLf & ex.Message, MsgBoxStyle.Critical, ApplicationName)
                CN.Close()
                errorConexion = True

            End Try

        End If

        Return CN

    End Function


    Public Function GetTables(ByVal database As String) As DataTable

        conectar(database)
        ' The fourth restriction is TABLE_TYPE, and "TABLE" limits the result to user tables,
        ' leaving out views and system tables.
        GetTables = CN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() { _
              Nothing, Nothing, Nothing, "TABLE"})
    End Function

    Public Function GetTables() As DataTable

        conectar()
        GetTables = CN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() { _
              Nothing, Nothing, Nothing, "TABLE"})
    End Function

    Public Function GetStructure() As DataTable

        conectar()
        ' With every restriction left as Nothing, this returns the columns of every table in the
        ' database.
        GetStructure = CN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() { _
              Nothing, Nothing, Nothing, Nothing})
    End Function

    Public Function GetTableColumns(ByVal database As String, ByVal Tablename As String) As DataTable

        conectar(database)
        ' Get the columns
        GetTableColumns = CN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() _
           {Nothing, Nothing, Tablename})

    End Function
    Public Function GetTableColumns(ByVal Tablename As String) As DataTable

        conectar()
        ' Get the columns
        GetTableColumns = CN.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() _
           {Nothing, Nothing, Tablename})

    End Function


    Public Function consulta(ByVal database As String, ByVal sql As String) As DataSet

        conectar(database)
        ' On a connection failure this returns Nothing and leaves ErrorMensajes as it was before.
        If errorConexion = True Then
            Return Nothing
        End If
        Try
            ds = New dataset2
            da = New OleDbDataAdapter(sql, CN)
            ' The builder lets the adapter produce INSERT, UPDATE and DELETE commands when Update
            ' is called on a single-table SELECT.
            cmd = New OleDbCommandBuilder(da)
            ds.DB = Me
            da.Fill(ds)
            ErrorMensajes.HayError = False
        Catch ex As Exception

            log.newLog(clsLogsEvent.eModoLog.logfile, clsLogsEvent.eTipoLog._Error, "Error en consulta (" & sql & ") a Base de Datos (" & database & "): " & Err.Number & " - " & ex.Message, ex)

            ErrorMensajes.HayError = True
            ' Inside a Catch, Err carries the number and description of the caught exception.
            ErrorMensajes.numError = Err.Number
            ErrorMensajes.mensaje = Err.Description
            Return Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Errors are ignored here. The next conectar call reopens, because the state is no longer
    ''' Open.
    ''' </summary>
    Public Sub Cerrar()
        Try
            CN.Close()
        Catch ex As Exception

        End Try

    End Sub


    Public Function consulta(ByVal sql As String) As DataSet

        conectar()

        If errorConexion = True Then
            Return Nothing
        End If
        Try
            ds = New dataset2
            da = New OleDbDataAdapter(sql, CN)
            ds.DA = da
            cmd = New OleDbCommandBuilder(da)
            ds.DB = Me
            da.Fill(ds)
            ErrorMensajes.HayError = False
        Catch ex As Exception

            log.newLog(clsLogsEvent.eModoLog.logfile, clsLogsEvent.eTipoLog._Error, "Error en consulta (" & sql & "): " & Err.Number & " - " & Err.Description, ex)
            ErrorMensajes.HayError = True
            ErrorMensajes.numError = Err.Number
            ErrorMensajes.mensaje = Err.Description
            Return Nothing
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' There is no Try and no errorConexion check, so any failure reaches the caller as an
    ''' exception. VerifyBaseDatos relies on this to detect missing tables and columns.
    ''' </summary>
    Public Function Consulta2(ByVal sql As String) As DataSet

        conectar()

        ds = New dataset2
        da = New OleDbDataAdapter(sql, CN)
        ds.DA = da
        cmd = New OleDbCommandBuilder(da)
        ds.DB = Me
        da.Fill(ds)
        Return ds

    End Function

    ''' <summary>
    ''' This does not call conectar, so the caller must already have opened the connection.
    ''' </summary>
    Public Function Consulta3(ByVal sql As String) As DataSet


        Try
            ds = New dataset2
            da = New OleDbDataAdapter(sql, CN)
            ds.DA = da
            cmd = New OleDbCommandBuilder(da)
            ds.DB = Me
            da.Fill(ds)
            ErrorMensajes.HayError = False
            Return ds
        Catch ex As Exception


            log.newLog(clsLogsEvent.eModoLog.logfile, clsLogsEvent.eTipoLog._Error, "Error en consulta (" & sql & "): " & Err.Number & " - " & Err.Description, ex)

            ErrorMensajes.HayError = True
            ErrorMensajes.numError = Err.Number
            ErrorMensajes.mensaje = Err.Description
            Return Nothing
        End Try

    End Function


#Region "Funciones relacionadas con la modificación de la BD"

    Public Function LastInsertId() As Long
        ' @@IDENTITY is tied to the connection. It only gives the right id if the INSERT ran on
        ' this same open connection, which consulta reuses while it stays open. It returns 0 when
        ' the query fails or does not give exactly one row.
        Dim ds As dataset2 = consulta("SELECT @@IDENTITY")

        If ds Is Nothing Then Return 0

        If ds.Tables(0).Rows.Count = 1 Then
            Return CType(ds.Tables(0).Rows(0)(0), Long)

        End If
        Return 0

    End Function


    Public Sub Actualizar(ByVal ds As dataset2)
        Try

            ' Uses the adapter stored by the query that filled ds. Errors are recorded in
            ' ErrorMensajes and logged, not thrown.
            ds.DA.Update(ds)
            ErrorMensajes.HayError = False


        Catch ex As Exception
            ErrorMensajes.HayError = True
            ErrorMensajes.numError = Err.Number
            ErrorMensajes.mensaje = Err.Description
            log.newLog(clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Error, "Error en actualizacion: " & Err.Number & " - " & Err.Description, ex)

        End Try

    End Sub


    ''' <summary>
    '''   Devuelve la versión de la BBDD instalada en el sistema
    ''' </summary>
    Public Function versionBBDD() As String
        ' Returns "" on any failure and when there is no 'version' row in configuracion.
        Try
            Dim odata As DataSet = consulta("Select * from configuracion where clave='version'")
            If odata Is Nothing Then Return ""
            If odata.Tables(0).Rows.Count = 0 Then Return ""
            Return odata.Tables(0).Rows(0)("valor")
        Catch
            Return ""
        End Try
    End Function
#End Region

End Class
