Imports System.Windows.Forms
Imports System.Io


''' <summary>
''' Uses its own clsBBDD, so schema changes run on a connection separate from the module-level BBDD.
''' </summary>
Public Class VerifyBaseDatos
    Dim bbdd As New clsBBDD

    ''' <summary>
    ''' Every step checks before it adds anything, so running this again on an upgraded database
    ''' adds nothing new.
    ''' </summary>
    Public Sub verificar(ByVal version As String)
        Dim mensaje As String = ""

        If existeTabla("Respuestas") = False Then
            If crearTabla("Respuestas") = True Then
                crearCampo("Respuestas", "idrespuesta", "Identity", "1")
                crearCampo("Respuestas", "idwindow", "long", "1")
                crearCampo("Respuestas", "texto", "text(255)", "1")
                crearCampo("Respuestas", "fecha", "datetime", "")
                crearCampo("Respuestas", "log", "memo", "")
                crearClavePrimaria("Respuestas", "idrespuesta")

            End If
        End If

        If existeTabla("RespuestasMovil") = False Then
            If crearTabla("RespuestasMovil") = True Then

                crearCampo("RespuestasMovil", "idrespuesta", "long", "1")
                crearCampo("RespuestasMovil", "movil", "text(20)", "1")

                ' Needs Respuestas and its primary key to exist first. Deleting an answer also
                ' deletes its mobile rows.
                bbdd.consulta("ALTER TABLE RespuestasMovil ADD FOREIGN KEY (idrespuesta) REFERENCES respuestas(idrespuesta) ON DELETE CASCADE")


            End If
        End If

        If existeCampo("mensajes", "contestado") = False Then
            crearCampo("mensajes", "contestado", "bit", "0")
        End If


        ' Everything below, up to the matching End If, runs only when config is missing, which
        ' means once per database. A database that already has config gets none of these steps.
        If existeTabla("config") = False Then
            If crearTabla("config") Then
                crearCampo("config", "clave", "text(25)", "")
                crearCampo("config", "valor", "text(250)", "")
                bbdd.consulta("insert into config (clave, valor) values ('bbddVersion','1')")
                bbdd.consulta("insert into config (clave, valor) values ('HayFiltros','0')")

            End If

            ' consulta logs and returns Nothing if the constraint is absent, so this step never
            ' stops the upgrade.
            bbdd.consulta("alter table filtros drop  constraint WindowsFiltros")


            If existeTabla("multimedia") = False Then
                If crearTabla("multimedia") = True Then
                    crearCampo("multimedia", "idmultimedia", "Identity", "1")
                    crearCampo("multimedia", "idwindow", "long", "1")
                    crearCampo("multimedia", "idtipo", "byte", "0")
                    crearCampo("multimedia", "ruta", "text(255)", "1")
                    crearClavePrimaria("multimedia", "idmultimedia")
                    ' Needs the windows table to exist. Deleting a window deletes its multimedia
                    ' rows.
                    bbdd.consulta("ALTER TABLE multimedia ADD FOREIGN KEY (idwindow) REFERENCES windows(idwindow) ON DELETE CASCADE")

                Else

                    mensaje += "Error en actualización."
                End If

            End If

            If existeTabla("listanegra") = False Then
                If crearTabla("listanegra") = True Then
                    crearCampo("listanegra", "movil", "text(25)", "1")
                    crearClavePrimaria("listanegra", "movil")
                Else

                    mensaje += "Error en actualización."
                End If

            End If


            If existeCampo("windows", "VerMovil") = False Then crearCampo("windows", "VerMovil", "bit", "")
            If existeCampo("windows", "VerFecha") = False Then crearCampo("windows", "VerFecha", "bit", "")
            If existeCampo("windows", "HayMultimedia") = False Then crearCampo("windows", "HayMultimedia", "bit", "")
            If existeCampo("windows", "TiempoMultimedia") = False Then crearCampo("windows", "TiempoMultimedia", "byte", "")
            If existeCampo("windows", "IniciarMensaje") = False Then crearCampo("windows", "IniciarMensaje", "text(25)", "")
            If existeCampo("windows", "NumWindows") = False Then crearCampo("windows", "NumWindows", "byte", "")
            If existeCampo("windows", "TiempoExposicion") = False Then crearCampo("windows", "TiempoExposicion", "integer", "")
            If existeCampo("contactos", "comentario") = False Then crearCampo("contactos", "comentario", "integer", "")


        End If

    End Sub


    Public Function existeTabla(ByVal tablename As String) As Boolean

        Try
            ' Existence is inferred from whether the SELECT throws. Any other failure, such as a
            ' lock or a bad connection, also reads as missing.
            bbdd.Consulta2("select top 1 * from " & tablename)
            Return True
        Catch
            Return False
        End Try

    End Function

    Public Function existeCampo(ByVal tablename As String, ByVal campo As String) As Boolean

        Try
            bbdd.Consulta2("select top 1 " & campo & " from " & tablename)
            Return True
        Catch
            Return False
        End Try

    End Function


    Public Function crearTabla(ByVal tableName As String) As Boolean

        Try
            bbdd.Consulta2("create table " & tableName)
            Return True
        Catch
            Return False
        End Try

    End Function

    Public Function borrarTabla(ByVal tableName As String) As Boolean

        Try
            bbdd.Consulta2("drop table " & tableName)
            Return True
        Catch
            Return False
        End Try

    End Function

    Public Function crearCampo(ByVal tableName As String, ByVal campo As String, ByVal tipo As String, ByVal vDefault As String) As Boolean

        Try
            ' Names, type and default are concatenated unquoted, so they must already be valid Jet
            ' SQL. Any failure only returns False.
            bbdd.Consulta2("ALTER TABLE " & tableName & " ADD COLUMN " & campo & " " & tipo & " Default " & vDefault)
            Return True
        Catch
            Return False
        End Try

    End Function

    Public Function borrarCampo(ByVal tableName As String, ByVal campo As String) As Boolean

        Try
            bbdd.Consulta2("ALTER TABLE " & tableName & " drop COLUMN " & campo)
            Return True
        Catch
            Return False
        End Try

    End Function

    Public Function crearClavePrimaria(ByVal tableName As String, ByVal campo As String) As Boolean

        Try
            ' WITH PRIMARY makes this index the table's primary key.
            bbdd.Consulta2("CREATE INDEX primaryKey on " & tableName & "(" & campo & ") WITH PRIMARY")
            Return True
        Catch
            Return False
        End Try

    End Function


End Class
