Imports DAO

Imports System.Windows.Forms

Public Class UtilAccess

    Structure Salida
        Dim HayError As Boolean
        Dim mensaje As String
        Dim FileBackUp As String
    End Structure

    ''' <summary>
    ''' Compacts at most once every 30 days. The steps run in order: backup, compact into path_tmp,
    ''' delete the original, copy the temp file back. Because the backup comes first, a copy exists
    ''' whatever fails later.
    ''' </summary>
    Public Function Compactar() As Salida
        Dim nuevaFecha As Boolean
        Dim config As New clsConfig
        Dim path As String
        Dim baseDatos As New clsBBDD
        Dim salida As New Salida
        config = New clsConfig
        Dim temporal As String
        Dim ds As DataSet

        config.write(clsConfig.TipoConfig.usuario, "CONTROLENVIO", "")
        ds = BBDD.consulta("select * from configuracion")
        If ds Is Nothing Then
            salida.HayError = True
            salida.mensaje = "Error al cargar configuración"
            Compactar = salida

            Exit Function
        End If

        Dim CompactarDB As Boolean = False
        nuevaFecha = False
        Dim rs() As DataRow
        rs = ds.Tables(0).Select("clave='fcompact'")
        ' A missing fcompact row means a new row is inserted later. A null, empty or unreadable
        ' value leads to compacting, and the existing row is updated afterwards.
        If rs.Length = 0 Then
            CompactarDB = True
            nuevaFecha = True
        ElseIf rs(0)("valor") Is DBNull.Value Then
            CompactarDB = True
        ElseIf rs(0)("valor") = "" Then
            CompactarDB = True
        Else
            Try
                ' Stored 32 days ago gives 32 > 30, so it compacts. Exactly 30 days does not.
                If DateDiff(DateInterval.Day, rs(0)("valor"), Now) > 30 Then

                    CompactarDB = True
                End If
            Catch ex As Exception
                CompactarDB = True
            End Try
        End If

        ' Closes the shared connection before the file operations, so the .mdb can be replaced.
        BBDD.Cerrar()
        If CompactarDB = False Then
            salida.HayError = False
            salida.mensaje = "No compactamos"
            Compactar = salida
            Exit Function
        End If


        salida = BackUP_BaseDatos()
        If salida.HayError = True Then
            Compactar = salida
            Exit Function
        End If

        temporal = config.read(clsConfig.TipoConfig.usuario, "pathdb") & "_tmp"
        path = config.read(clsConfig.TipoConfig.usuario, "pathdb")

        ' A leftover temp file is removed first, because DAO CompactDatabase fails when the
        ' destination already exists.
        If System.IO.File.Exists(temporal) = True Then Kill(temporal)
        Dim db As New DAO.DBEngineClass
        Try
            db.CompactDatabase(path, temporal)
        Catch ex As Exception
            salida.HayError = True
            salida.mensaje = "Error al compactar la Base de Datos" & vbCrLf & path & vbCrLf & vbCrLf & "Detalles:" & ex.Message
            Compactar = salida
            Exit Function
        End Try


        Try
            ' The original is deleted only after compaction succeeded. If the copy below fails,
            ' the compacted temp file and the backup both remain.
            Kill(path)
        Catch ex As Exception
            salida.HayError = True
            salida.mensaje = "No es posible eliminar la base de datos actual, para su compactación." & vbCrLf & path & vbCrLf & vbCrLf & "Detalles:" & ex.Message
            Compactar = salida
            Exit Function
        End Try


        Try
            System.IO.File.Copy(temporal, path)
        Catch ex As Exception
            salida.HayError = True
            salida.mensaje = "Error Grave: No es posible copiar la base de datos compactada." & vbCrLf & "Copie usted mismo, la base de Datos " & temporal & " en " & path & vbCrLf & vbCrLf & "Detalles:" & ex.Message
            Compactar = salida
            Exit Function
        End Try

        If System.IO.File.Exists(temporal) = True Then Kill(temporal)

        config = Nothing

        salida.HayError = False
        salida.mensaje = "Base de datos compactada."
        If nuevaFecha = True Then
            ' Now is evaluated by Jet when the statement runs. consulta reopens the connection
            ' closed earlier.
            BBDD.consulta("insert into configuracion (clave,valor) values ('fcompact',Now)")
        Else
            BBDD.consulta("update configuracion set valor=now where clave='fcompact'")
        End If

        BBDD.Cerrar()

        Return salida
    End Function

    Public Function BackUP_BaseDatos() As Salida
        Dim salida As New Salida
        Dim p As New clsPrerequisitos
        Dim config As New clsConfig
        Dim programData As String = p.PathProgramData & "backup"
        If IO.Directory.Exists(programData) = False Then
            Try
                MkDir(programData)
            Catch ex As Exception

            End Try

            If IO.Directory.Exists(programData) = False Then

                salida.HayError = True
                salida.mensaje = "No es posible crear el directorio: " & programData
                Return salida
            End If
        End If

        ' The name is timestamped to the minute, and the copy overwrites, so two backups in the
        ' same minute keep only the later one.
        salida.FileBackUp = programData & "\" & Format(Now, "yyyyMMddhhmm") & "-BACKUP.descommensajes.mdb"
        ' Copy exceptions are not caught here and propagate to the caller.
        System.IO.File.Copy(config.read(clsConfig.TipoConfig.usuario, "pathdb"), salida.FileBackUp, True)

        If System.IO.File.Exists(salida.FileBackUp) = True Then
            salida.HayError = False
            salida.mensaje = ""

            Return salida
        Else
            salida.HayError = True
            salida.mensaje = "No es posible copiar la base de datos en " & programData
            Return salida
        End If

    End Function

End Class
