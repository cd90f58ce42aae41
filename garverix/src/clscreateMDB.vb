Imports garverix.Conexiones
''' <summary>
''' Builds the schema table by table with Jet SQL through clsBBDD, and upgrades older schemas. Every
''' helper returns False instead of throwing. Most callers stop the current method at the first
''' False.
''' </summary>
Public Class clsCreateMDB

    Dim bbdd As clsBBDD
    Dim _fileNameMDB As String
    Private _ErrorBaseDatos As MessageDB

    ''' <summary>
    ''' Obtiene la propiedad Errores que tiene el objeto Access para pasar al exterior al poder ser
    ''' Esto se debe a que muchas crear/Borrar tabla, Index, ... no devuelve nada, por lo que hay que consultar al objeto
    ''' las accesss para verificar si esta en Error o no.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ErrorBaseDatos() As MessageDB
        Get
            Return _ErrorBaseDatos
        End Get
    End Property
    ''' <summary>
    ''' Constructor que crea la BBDD
    ''' </summary>
    ''' <param name="filenameMDB">Fichero/ PathFichero de la Base de Datos</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal filenameMDB As String)
        Try
            Dim cat As New ADOX.Catalog
            ' Create returns an open connection, and closing it releases the new file before
            ' clsBBDD opens it. If Create throws, for example because the file already exists, the
            ' error is logged and the user is offered the requirements page. Construction still
            ' continues below.
            cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filenameMDB).close()
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Create Data Base " & filenameMDB, Nothing)
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "create MDB " & filenameMDB, ex)
            If (MsgBox("No es posible crear la Base de Datos para la aplicación." & vbCrLf & _
            "Verifique que tiene correctamente instalado el MDAC de Microsoft" & vbCrLf & _
            "¿Desea ir a SmsEjemplo para comprobar los requisitos de la aplicación?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, ApplicationName()) = MsgBoxResult.Yes) Then
                Process.Start("http://www.smsejemplo.example/requisitos.html#RequisitosSMS")
            End If
        End Try
        ' The connection is attempted whatever happened above. ErrorBaseDatos takes whatever
        ' ErrorMensajes holds right after conectar.
        Me.bbdd = New clsBBDD
        Me.bbdd.conectar(filenameMDB)
        Me._ErrorBaseDatos = bbdd.ErrorMensajes
        Me._fileNameMDB = filenameMDB
    End Sub
    ''' <summary>
    ''' Wraps an existing connection. _fileNameMDB and _ErrorBaseDatos stay Nothing, so
    ''' ErrorBaseDatos returns Nothing and the delete-on-failure steps have no file name.
    ''' </summary>
    Public Sub New(ByVal db As clsBBDD)
        Me.bbdd = db
    End Sub
    ''' <summary>
    ''' Comprueba si existe una tabla. Devuelve True si existe
    ''' </summary>
    ''' <param name="tablename">Nombre de la tabla a comprobar</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function existeTabla(ByVal tablename As String) As Boolean
        Try
            ' Existence is judged only by Consulta3 returning a DataSet. No rows are read, so an
            ' empty table counts as present. Any exception counts as missing.
            Return (Not (bbdd.Consulta3("select top 1 * from " & tablename) Is Nothing))
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Comprueba si existe un campo en una tabla
    ''' </summary>
    ''' <param name="tablename">Tabla donde se encuentra el campo</param>
    ''' <param name="campo">Campon que se desea comprobar</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function existeCampo(ByVal tablename As String, ByVal campo As String) As Boolean
        Try
            bbdd.Consulta3("select top 1 " & campo & " from " & tablename)
            ' Unlike existeTabla, the result comes from ErrorMensajes.HayError. It is only right
            ' if Consulta3 sets that flag for the query just run.
            Return Not bbdd.ErrorMensajes.HayError
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Crea una tabla en la DDBB
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla a crear</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearTabla(ByVal tableName As String) As Boolean
        Dim SQL As String = "create table " & tableName
        Try
            bbdd.Consulta3(SQL)
            ' Consulta3 can report failure through ErrorMensajes rather than by throwing, so the
            ' flag is read right after the call.
            If (bbdd.ErrorMensajes.HayError) Then
                MsgBox("Error Grave al crear la Tabla " & tableName & "." & vbCrLf & "Es posible que el programa no funcione correctamente." & vbCrLf & bbdd.ErrorMensajes.mensaje & vbCrLf & _
                      "Pongase en contacto con soporte@smsejemplo.example notificando este error para subsanarlo.", MsgBoxStyle.Critical, ApplicationName())
                ' On failure the whole database file is deleted, so no half-built file is left
                ' behind. This happens for every caller, so a failed step during an upgrade
                ' removes the existing file along with its data. With the clsBBDD constructor
                ' _fileNameMDB is never set.
                Try
                    FileSystem.Kill(_fileNameMDB)
                Catch ex1 As Exception
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar le fichero " & _fileNameMDB, Nothing)
                End Try
                Return False
            Else
                Return True
            End If
        Catch Ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, Ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Borra una tabla en la DDBB
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla a borrar</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function borrarTabla(ByVal tableName As String) As Boolean
        Dim SQL As String = "drop table " & tableName
        Try
            bbdd.Consulta3(SQL)
            ' True only means Consulta3 did not throw. Unlike crearTabla and crearCampo, this
            ' method does not check ErrorMensajes.
            Return True
        Catch Ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, Ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Crea un campo en la ddbb
    ''' </summary>
    ''' <param name="tableName">Tabla donde crear el campo</param>
    ''' <param name="campo">Nombre del campo</param>
    ''' <param name="tipo">Tipo del campo</param>
    ''' <param name="vDefault">Valor por defecto al crear (Si no quiere poner ninguno dejar este campo vacio)</param>
    ''' <param name="Nullable">Si pude ser null ponga True. Si no pude ser null Poner False. Valor por Defecto False</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearCampo(ByVal tableName As String, ByVal campo As String, ByVal tipo As String, Optional ByVal vDefault As String = "", Optional ByVal Nullable As Boolean = False) As Boolean
        ' For example, crearCampo("Cuentas","Saldo","long","0") gives ALTER TABLE Cuentas ADD
        ' COLUMN Saldo long Default 0 Not Null. An empty vDefault adds no Default clause. Nullable
        ' False, the default, adds Not Null. Arguments such as 0 or True are converted to text,
        ' giving Default 0 or Default True.
        Dim SQL As String = "ALTER TABLE " & tableName & " ADD COLUMN " & campo & " " & tipo & _
                            IIf(vDefault <> "", " Default " & vDefault, "") & _
                            IIf(Nullable, "", " Not Null")
        Try
            bbdd.Consulta3(SQL)
            If (bbdd.ErrorMensajes.HayError) Then
                MsgBox("Error Grave al crear en la Tabla " & tableName & " el Campo " & campo & "." & vbCrLf & "Es posible que el programa no funcione correctamente." & vbCrLf & bbdd.ErrorMensajes.mensaje & vbCrLf & _
                      "Pongase en contacto con soporte@smsejemplo.example notificando este error para subsanarlo.", MsgBoxStyle.Critical, ApplicationName())
                Try
                    FileSystem.Kill(_fileNameMDB)
                Catch ex1 As Exception
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar le fichero " & _fileNameMDB, Nothing)
                End Try
                Return False
            Else
                Return True
            End If
        Catch Ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, Ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Borrar un campo en una tabla
    ''' </summary>
    ''' <param name="tableName">Tabla donde borrar el campo</param>
    ''' <param name="campo">Nombre del campo a borrar</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function borrarCampo(ByVal tableName As String, ByVal campo As String) As Boolean
        Dim SQL As String = "ALTER TABLE " & tableName & " drop COLUMN " & campo
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cracion de la clave primaria por un only campo 
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla donde crear la Clave Primaria</param>
    ''' <param name="campo">Nombre del campo que es la clave primaria</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearClavePrimaria(ByVal tableName As String, ByVal campo As String) As Boolean
        Dim SQL As String = "CREATE INDEX primaryKey on " & tableName & "(" & campo & ") WITH PRIMARY"
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Crear un Index en la tabla con un solo campo/ Para varios ver el siguiente metodo
    ''' </summary>
    ''' <param name="tableName">Tabla donde crear el Index</param>
    ''' <param name="campo">Campo por el que va a ir el Index</param>
    ''' <param name="UNIQUE">Valor por defecto True: Campo unido</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearIndex(ByVal tableName As String, ByVal campo As String, Optional ByVal UNIQUE As Boolean = True) As Boolean
        ' The index is named IDX plus the field name. UNIQUE defaults to True, so callers that
        ' omit it get a unique index. For example, crearIndex("ListaContactos","Nombre") gives
        ' CREATE UNIQUE INDEX IDXNombre on ListaContactos(Nombre). borrarIndex rebuilds the same
        ' name, so both must be given the same spelling.
        Dim SQL As String = "CREATE" & IIf(UNIQUE, " UNIQUE", "") & " INDEX IDX" & campo & " on " & tableName & "(" & campo & ")"
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Crear un Index en la tabla con 2 Columnas
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla para crear el index</param>
    ''' <param name="campo1">Campon 1. No importa el orden de creación, siempre que quede concatenado al gusto del usuario</param>
    ''' <param name="campo2">Campo 2. No importa el orden de creación, siempre que quede concatenado al gusto del usuario</param>
    ''' <param name="UNIQUE">Valor por defecto True: Campo unido</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function crearIndex(ByVal tableName As String, ByVal campo1 As String, ByVal campo2 As String, Optional ByVal UNIQUE As Boolean = True) As Boolean
        ' The name joins the field names in the order given. For example, Destinatario and Mensaje
        ' give IDXDestinatarioMensaje. borrarIndex must receive the fields in the same order to
        ' match it.
        Dim SQL As String = "CREATE" & IIf(UNIQUE, " UNIQUE", "") & " INDEX IDX" & campo1 & campo2 & " on " & tableName & "(" & campo1 & ", " & campo2 & ")"
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Crear un Index en la tabla con 3 Columnas
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla para crear el index</param>
    ''' <param name="campo1">Campon 1. No importa el orden de creación, siempre que quede concatenado al gusto del usuario</param>
    ''' <param name="campo2">Campo 2. No importa el orden de creación, siempre que quede concatenado al gusto del usuario</param>
    ''' <param name="campo3">Campo 3. No importa el orden de creación, siempre que quede concatenado al gusto del usuario</param>
    ''' <param name="UNIQUE">Valor por defecto True: Campo unido</param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function crearIndex(ByVal tableName As String, ByVal campo1 As String, ByVal campo2 As String, ByVal campo3 As String, Optional ByVal UNIQUE As Boolean = True) As Boolean
        ' For example, Movil, Nombre and Apellidos on Contactos give IDXMovilNombreApellidos. The
        ' index is unique unless False is passed.
        Dim SQL As String = "CREATE" & IIf(UNIQUE, " UNIQUE", "") & " INDEX IDX" & campo1 & campo2 & campo3 & " on " & tableName & "(" & campo1 & ", " & campo2 & ", " & campo3 & ")"
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Borrar un Index en la tabla
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla a Borrar el INDEX</param>
    ''' <param name="campo">Nombre del campo</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function borrarIndex(ByVal tableName As String, ByVal campo As String) As Boolean
        Dim SQL As String = "DROP INDEX IDX" & campo & " on " & tableName
        Try
            bbdd.Consulta3(SQL)
            ' As in borrarTabla, True only means no exception. UpdateVersion5 uses this result to
            ' decide whether to rebuild the contact index.
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Borrar un index en la tabla que tiene dos campos
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla</param>
    ''' <param name="campo">Campo 1 del Index</param>
    ''' <param name="campo2">Campo 2 del Index</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function borrarIndex(ByVal tableName As String, ByVal campo As String, ByVal campo2 As String) As Boolean
        Dim SQL As String = "DROP INDEX IDX" & campo & campo2 & " on " & tableName
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Creación de una relación entre tablas
    ''' </summary>
    ''' <param name="oriTablename">Tabla origen</param>
    ''' <param name="oriId">Campo en la tabla origen</param>
    ''' <param name="desTableName">Tabla ligada a la origen</param>
    ''' <param name="desId">Campo de la tabla ligada</param>
    ''' <param name="DeleteCascade">Si se desea efecto cascada al borrar en la tabla ligada(Los datos de la tabla destino, los de la tabla origen que tenga ese campo se borrarán) valor por defecto: False</param>
    ''' <param name="UpdateCascade">Si se desea efecto cascada al actualizar en la tabla ligada(Los datos de la tabla destino, se actualizaran con los de la tabla origen que tenga ese campo) valor por defecto: False</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearRelation(ByVal oriTablename As String, ByVal oriId As String, ByVal desTableName As String, ByVal desId As String, Optional ByVal DeleteCascade As Boolean = False, Optional ByVal UpdateCascade As Boolean = False) As Boolean
        ' oriTablename holds the foreign key and desTableName is the referenced table. For
        ' example, crearRelation("BandejaSalida","idCuenta","Cuentas","idCuenta",True,True) builds
        ' constraint FK_BandejaSalidaCuentas, and deleting an account then deletes its outbox
        ' rows. The constraint name depends only on the two table names, so a second relation
        ' between the same pair would get the same name.
        Dim SQL As String = "ALTER TABLE " & oriTablename & " ADD CONSTRAINT FK_" & oriTablename & desTableName & " FOREIGN KEY (" & oriId & ") REFERENCES " & desTableName & " (" & desId & ")" & IIf(DeleteCascade, " ON DELETE CASCADE", "") & (IIf(UpdateCascade, " ON UPDATE CASCADE", ""))
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cracion de la clave primaria de DOS campos
    ''' </summary>
    ''' <param name="tableName">Nombre de la tabla donde crear la Clave Primaria</param>
    ''' <param name="campo1">Nombre del campo 1 que compone la Clave Primaria</param>
    ''' <param name="campo2">Nombre del campo 2 que compone la Clave Primaria</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function crearClavePrimaria(ByVal tableName As String, ByVal campo1 As String, ByVal campo2 As String) As Boolean
        Dim SQL As String = "CREATE INDEX primaryKey on " & tableName & "(" & campo1 & ", " & campo2 & ") WITH PRIMARY"
        Try
            bbdd.Consulta3(SQL)
            Return True
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Transforma la BBDD de la aplicación con las tablas y campos nuevos
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub createEstructureCurrentVersion()
        Dim tabla As String

        'Se crea una tabla de configuración donde guardara la información necesaria
        'para el uso del programa
        If Not existeTabla("Configuracion") Then
            ' Each Exit Sub ends the whole method, skipping later tables and the upgrade calls at
            ' the end. By then crearTabla or crearCampo has already deleted the file.
            If Not crearTabla("Configuracion") Then
                Exit Sub
            End If
            ' Clave is text(10), so every key stored here must fit in 10 characters.
            If Not crearCampo("Configuracion", "Clave", "text(10)") Then
                Exit Sub
            End If
            If Not crearCampo("Configuracion", "Valor", "text(50)", , True) Then
                Exit Sub
            End If
            crearClavePrimaria("Configuracion", "Clave")

            'Ahora se crean los campos por defecto de la tabla
            Dim Pre As New clsPrerequisitos
            Dim SQL As String = "INSERT INTO Configuracion (Clave,Valor) Values ('Version','" & Pre.version & "')"
            ' An exception here is only logged and creation continues. An error recorded in
            ' ErrorMensajes deletes the file and stops.
            Try
                bbdd.Consulta3(SQL)
                If (bbdd.ErrorMensajes.HayError) Then
                    MsgBox("Error Grave al agregar la versión del programa a la Base de Datos." & vbCrLf & "Es posible que el programa no funcione correctamente." & vbCrLf & bbdd.ErrorMensajes.mensaje & vbCrLf & _
                          "Pongase en contacto con soporte@smsejemplo.example notificando este error para subsanarlo.", MsgBoxStyle.Critical, ApplicationName())
                    Try
                        FileSystem.Kill(_fileNameMDB)
                    Catch ex1 As Exception
                        LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar le fichero " & _fileNameMDB, Nothing)
                    End Try
                    Exit Sub
                End If
            Catch Ex As Exception
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, SQL, Ex)
            End Try

            'almacenamos la fecha actual
            Dim Fecha As String = Format(Now, "yyyyMMddhh")
            ' The INSERT has no column list, so it relies on Configuracion having exactly Clave
            ' then Valor, the order they were created above.
            bbdd.Consulta3("INSERT INTO Configuracion values (""fini"",""" & Fecha & """)")
            If (bbdd.ErrorMensajes.HayError) Then
                MsgBox("Error Grave al agregar al configurar parametros de configuración en la Base de Datos." & vbCrLf & "Es posible que el programa no funcione correctamente." & vbCrLf & bbdd.ErrorMensajes.mensaje & vbCrLf & _
                      "Pongase en contacto con soporte@smsejemplo.example notificando este error para subsanarlo.", MsgBoxStyle.Critical, ApplicationName())
                Try
                    FileSystem.Kill(_fileNameMDB)
                Catch ex1 As Exception
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar le fichero " & _fileNameMDB, Nothing)
                End Try
                Exit Sub
            End If

            'Creamos el Password del administrador, por ahora la clave es la fecha de la BBDD
            Dim cs As New clsCrypt(clsCrypt.Providers.Rijndael)
            Dim ds As Data.DataSet = bbdd.Consulta3("Select * From Configuracion WHERE clave=""padmin""")
            If ds.Tables(0).Rows.Count > 0 Then
                ' Clave is the primary key, so an existing padmin row is removed first. Otherwise
                ' the INSERT below would hit a duplicate key.
                bbdd.Consulta3("Delete From Configuracion WHERE clave=""padmin""")
            End If
            bbdd.Consulta3("INSERT INTO Configuracion values (""padmin"",""" & cs.Encrypt(Fecha, "yhabbazn") & """)")
            If (bbdd.ErrorMensajes.HayError) Then
                MsgBox("Error Grave al agregar al configurar parametros de configuración en la Base de Datos." & vbCrLf & "Es posible que el programa no funcione correctamente." & vbCrLf & bbdd.ErrorMensajes.mensaje & vbCrLf & _
                      "Pongase en contacto con soporte@smsejemplo.example notificando este error para subsanarlo.", MsgBoxStyle.Critical, ApplicationName())
                Try
                    FileSystem.Kill(_fileNameMDB)
                Catch ex1 As Exception
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, "No es posible eliminar le fichero " & _fileNameMDB, Nothing)
                End Try
                Exit Sub
            End If
            Pre = Nothing
        End If

        'Se crea la tabla donde se guardaran las diferentes cuentas (Normales o SMSPremium)
        If Not existeTabla("Cuentas") Then
            If Not crearTabla("Cuentas") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "idCuenta", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Usuario", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Clave", "text(50)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "NombreDeCuenta", "text(50)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "TipoRemitente", "byte", "1") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Remitente", "text(16)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "TextInicio", "text(50)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "TextFinal", "text(50)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Movil", "text(20)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Saldo", "long", "0") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Principal", "bit") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Host", "text(250)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "ControlSaldo", "long", "0") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "MostradoSaldoControl", "bit") Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "Canal", "byte", "0", True) Then
                Exit Sub
            End If
            If Not crearCampo("Cuentas", "vf", "text(200)", , True) Then
                Exit Sub
            End If
            ' An empty default adds no Default clause, so only Nullable True takes effect.
            If Not crearCampo("Cuentas", "EmailAcuse", "text(100)", "", True) Then
                Exit Sub
            End If
            crearClavePrimaria("Cuentas", "idCuenta")
        End If

        'Se crea la tabla Contactos donde se guardara la información correspondiente a los contactos
        If Not existeTabla("Contactos") Then
            If Not crearTabla("Contactos") Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "idContacto", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Nombre", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Movil", "text(20)") Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Comentario", "memo", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Tratamiento", "text(13)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Apellidos", "text(40)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Alias", "text(40)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Sexo", "text(10)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Email", "text(40)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Localizacion", "text(40)", , True) Then
                Exit Sub
            End If
            If Not crearCampo("Contactos", "Etiquetas", "text(40)", , True) Then
                Exit Sub
            End If

            crearClavePrimaria("Contactos", "idContacto")
            ' Unique by default, so two contacts with the same Movil, Nombre and Apellidos cannot
            ' both be stored. UpdateVersion5 builds the same index on older databases.
            crearIndex("Contactos", "Movil", "Nombre", "Apellidos")
        End If

        'Se crear la tabla de las listas de contactos
        tabla = "ListaContactos"
        If Not existeTabla(tabla) Then
            If Not crearTabla(tabla) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "IdListaContactos", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Nombre", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Descripcion", "text(100)", , True) Then
                Exit Sub
            End If
            crearClavePrimaria(tabla, "IdListaContactos")
            ' Unique by default, so list names cannot repeat.
            crearIndex(tabla, "Nombre")
        End If

        'Se crear la tabla de relación entre las listas de contactos y los contactos
        tabla = "Rel_ListaContactos_Contactos"
        If Not existeTabla(tabla) Then
            If Not crearTabla(tabla) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "IdListaContactos", "long") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "IdContacto", "long") Then
                Exit Sub
            End If
            ' The composite key keeps a contact from appearing twice in one list. The two
            ' non-unique indexes below cover lookups from either side.
            crearClavePrimaria(tabla, "IdListaContactos", "IdContacto")
            crearIndex(tabla, "IdContacto", False)
            crearIndex(tabla, "IdListaContactos", False)
        End If

        'relaciones entre contactos y lista de contactos
        crearRelation("Rel_ListaContactos_Contactos", "idContacto", "Contactos", "idContacto", True, True)
        crearRelation("Rel_ListaContactos_Contactos", "IdListaContactos", "ListaContactos", "IdListaContactos", True, True)

        'la bandeja de salida
        tabla = "BandejaSalida"
        If Not existeTabla(tabla) Then
            If Not crearTabla(tabla) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "idBandejaSalida", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "IdCuenta", "long") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "idTipoMensaje", "long") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Fecha", "datetime") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Destinatario", "text(20)") Then
                Exit Sub
            End If

            If Not crearCampo(tabla, "Mensaje", "memo") Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Reintentos", "long", 0, True) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "NombreContacto", "text(91)", , True) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Remitente", "text(16)", , True) Then
                Exit Sub
            End If
            If Not crearCampo(tabla, "Emisor", "text(30)", , True) Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "idBandejaSalida")
            crearIndex(Tabla, "IdCuenta", False)
            ' Unique by default, so the outbox cannot hold the same text twice for the same
            ' recipient.
            crearIndex(Tabla, "Destinatario", "Mensaje")
        End If
        ' Attempted on every run, like the relations above. Deleting an account deletes its outbox
        ' rows. Tabla and tabla are the same variable, since VB names are not case-sensitive.
        crearRelation(Tabla, "idCuenta", "Cuentas", "idCuenta", True, True)

        'El historica de enviados
        Tabla = "Enviados"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdMensajeEnviado", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdCuenta", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "idTipoMensaje", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaEnvio", "datetime") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaEntradaBandejaSalida", "datetime", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Destinatario", "text(20)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Mensaje", "memo") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "crem", "text(65)", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Reintentos", "long", 0, True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "NombreContacto", "text(91)", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Remitente", "text(16)", , True) Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdMensajeEnviado")
            crearIndex(Tabla, "IdCuenta", False)
        End If


        ''Creamos la tabla con mensajes predefinidos
        Tabla = "MensajePredefinido"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdMensajePredefinido", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Mensaje", "memo") Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdMensajePredefinido")
        End If

        ''Creamos la tabla con las cuentas SMS Premiun
        Tabla = "CuentasSMSPremium"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdCuentaSMSPremium", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Descripcion", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Cuenta", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Contraseña", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Palabra", "text(50)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Refresco", "long", 0, True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "LastMensaje", "long", 0, True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Host", "text(1)", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "AsyncTag", "bit") Then
                Exit Sub
            End If
            ' Default True for new rows. UpdateVersion3 adds the same column to older tables and
            ' marks their rows active.
            If Not crearCampo(Tabla, "Activo", "bit", True, True) Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdCuentaSMSPremium")
        End If

        ''Creamos la tabla con los mensajes recogidos de la web
        Tabla = "MensajesRecibidos"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdMensaje", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "idCuentaSMSPremium", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Movil", "text(20)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Mensaje", "text(170)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Leido", "bit", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaLlegada", "datetime") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaLlegadaPlataforma", "datetime") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaContestado", "datetime", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Contestado", "bit", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Contestacion", "memo", , True) Then
                Exit Sub
            End If
            ' Message ids are unique per premium account, not across the table.
            crearClavePrimaria(Tabla, "IdMensaje", "IdCuentaSMSPremium")
        End If
        ' Deleting a CuentasSMSPremium row deletes its received messages.
        crearRelation(Tabla, "idCuentaSMSPremium", "CuentasSMSPremium", "idCuentaSMSPremium", True, True)

        'Creamos la tabla De tareas Programadas
        Tabla = "TareasProgramadas"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdMensajeProgramado", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Nombre", "text(250)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "TareaProgramada", "bit", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Hora", "time", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Periodicidad", "long", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaIni", "datetime", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "FechaFin", "datetime", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Cada", "long", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "DiasSemana", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "MensualEsDia", "bit", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "MensualDiaMes", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "MensualNumSemana", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "MensualDiaSemana", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "AnualDia", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "AnualMes", "byte", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "UltimaTarea", "datetime", , True) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "esEvento", "bit", , True) Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdMensajeProgramado")
        End If

        ''Creamos la tabla con los mensajes de las tareas programadas
        Tabla = "TareaProgramadaMensajes"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdTareaProgramadaMensaje", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdTipoMensaje", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdTareaProgramada", "long") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Destinatario", "text(20)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Mensaje", "Memo") Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdTareaProgramadaMensaje")
        End If
        ' Links each message to TareasProgramadas.IdMensajeProgramado. Deleting a task deletes its
        ' messages.
        crearRelation(Tabla, "IdTareaProgramada", "TareasProgramadas", "IdMensajeProgramado", True, True)

        ' A new database also goes through these steps. UpdateVersion2 adds MensajesMovil.
        ' UpdateVersion6 adds codcli, the extra contact columns and CuentasGoogle, then calls
        ' UpdateVersion7 for the received-message columns and the SMSRecibidos table. Columns
        ' created above are skipped by existeCampo. Any Exit Sub above also skips these calls.
        UpdateVersion2()
        UpdateVersion6()
    End Sub

    ''' <summary>
    ''' Método que actualizar y crear todas la información de la DDBB
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub updateDDBB()
        ' The stored version only picks where the chain starts. UpdateVersion5 calls
        ' UpdateVersion6, and UpdateVersion6 calls UpdateVersion7. So 4.1.1 and 4.1.2 also run 6
        ' and 7, 4.1.3 and 4.1.4 also run 7, and 4.0.0 through 4.1.0 run every step. A version
        ' string not listed here changes nothing. This method never writes a new Version value.
        Dim vBBDD As String = Conexiones.BBDD.versionBBDD()

        If (vBBDD = "4.0.0") Or (vBBDD = "4.0.1") Then
            UpdateVersion1()
            UpdateVersion2()
            UpdateVersion3()
            UpdateVersion4()
            UpdateVersion5()
        ElseIf vBBDD = "4.0.2" Then
            UpdateVersion2()
            UpdateVersion3()
            UpdateVersion4()
            UpdateVersion5()
        ElseIf vBBDD = "4.0.3" Then
            UpdateVersion2()
            UpdateVersion3()
            UpdateVersion4()
            UpdateVersion5()
        ElseIf vBBDD = "4.1.0" Then
            UpdateVersion2()
            UpdateVersion3()
            UpdateVersion4()
            UpdateVersion5()
        ElseIf vBBDD = "4.1.1" Then
            UpdateVersion5()
        ElseIf vBBDD = "4.1.2" Then
            UpdateVersion5()
        ElseIf vBBDD = "4.1.3" Then
            UpdateVersion6()
        ElseIf vBBDD = "4.1.4" Then
            UpdateVersion6()
        ElseIf vBBDD = "4.1.5" Then
            UpdateVersion7()
        End If

    End Sub

    ''' <summary>
    ''' Runs through Conexiones.BBDD rather than this instance's bbdd, with no existence checks or
    ''' error handling. Only databases at 4.0.0 or 4.0.1 reach it.
    ''' </summary>
    Private Sub UpdateVersion1()
        Conexiones.BBDD.consulta("alter table bandejasalida alter column  Destinatario text(20)")
        Conexiones.BBDD.consulta("alter table bandejasalida alter column  Remitente text(16)")
        Conexiones.BBDD.consulta("alter table enviados alter column  Destinatario text(20)")
        Conexiones.BBDD.consulta("alter table enviados alter column  Remitente text(16)")
    End Sub
    Private Sub UpdateVersion2()
        Dim Tabla As String
        Tabla = "MensajesMovil"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdMensajeMovil", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Fecha", "datetime") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "De", "text(25)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Mensaje", "memo") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "Leido", "bit", , True) Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdMensajeMovil")
        End If
        If Not existeCampo("Contactos", "Comentario") Then
            If Not crearCampo("Contactos", "Comentario", "memo", , True) Then
                Exit Sub
            End If
        End If
    End Sub
    Private Sub UpdateVersion3()
        If Not existeCampo("Cuentas", "Canal") Then
            If Not crearCampo("Cuentas", "Canal", "byte", "0", True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Cuentas", "vf") Then
            If Not crearCampo("Cuentas", "vf", "text(200)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("TareasProgramadas", "esEvento") Then
            If Not crearCampo("TareasProgramadas", "esEvento", "bit", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("CuentasSMSPremium", "Activo") Then
            If Not crearCampo("CuentasSMSPremium", "Activo", "bit", True, True) Then
                Exit Sub
            Else
                ' Sets every row that existed before the column was added to active, matching the
                ' default given to new rows.
                bbdd.Consulta3("update CuentasSMSPremium set activo=true")
            End If
        End If
    End Sub
    Private Sub UpdateVersion4()
        If Not existeCampo("BandejaSalida", "Emisor") Then
            If Not crearCampo("BandejaSalida", "Emisor", "text(30)", , True) Then
                Exit Sub
            End If
        End If
    End Sub
    Private Sub UpdateVersion5()
        If Not existeCampo("Cuentas", "EmailAcuse") Then
            If Not crearCampo("Cuentas", "EmailAcuse", "text(100)", "", True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Tratamiento") Then
            If Not crearCampo("Contactos", "Tratamiento", "text(13)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Apellidos") Then
            If Not crearCampo("Contactos", "Apellidos", "text(40)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Alias") Then
            If Not crearCampo("Contactos", "Alias", "text(40)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Sexo") Then
            If Not crearCampo("Contactos", "Sexo", "text(10)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Email") Then
            If Not crearCampo("Contactos", "Email", "text(40)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Localizacion") Then
            If Not crearCampo("Contactos", "Localizacion", "text(40)", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Etiquetas") Then
            If Not crearCampo("Contactos", "Etiquetas", "text(40)", , True) Then
                Exit Sub
            End If
        End If

        ' Older layouts may have IDXNombre or IDXNombreApellidos. Whichever is dropped is replaced
        ' by the unique three-field index on Movil, Nombre and Apellidos. If both are dropped, the
        ' second create finds that index already present and its result is ignored.
        If (borrarIndex("Contactos", "Nombre")) Then
            crearIndex("Contactos", "Movil", "Nombre", "Apellidos")
        End If
        If (borrarIndex("Contactos", "Nombre", "Apellidos")) Then
            crearIndex("Contactos", "Movil", "Nombre", "Apellidos")
        End If
        ' The single-field IDXMovil is removed. Movil stays indexed as the first field of
        ' IDXMovilNombreApellidos.
        borrarIndex("Contactos", "Movil")

        ' Each ALTER has its own Try, so an exception on BandejaSalida still lets Enviados be
        ' altered.
        Dim sql As String
        Try
            sql = "alter table BandejaSalida alter nombrecontacto text(91)"
            bbdd.Consulta3(sql)
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, sql, ex)
        End Try
        Try
            sql = "alter table Enviados alter nombrecontacto text(91)"
            bbdd.Consulta3(sql)
        Catch ex As Exception
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Error, sql, ex)
        End Try

        ' Chains into UpdateVersion6 and from there into UpdateVersion7. Any Exit Sub earlier in
        ' this method skips both.
        UpdateVersion6()
    End Sub
    Private Sub UpdateVersion6()

        'A partir de esta versión se empieza a almacenar el codigo de cliente
        'Se recorran todas las cuentas y se le asigna el codigo de cliente correspondiente.
        If Not existeCampo("Cuentas", "codcli") Then
            ' The result is ignored, so the loop below runs even if the column could not be added.
            ' The existeCampo guard means the block runs only once.
            crearCampo("Cuentas", "codcli", "long", "0", True)

            Dim cc As New Cuentas
            For Each c As Cuenta In cc
                Dim sms As clsSendSMS = c.sms
                ' IdClient is read only after getSaldo(), so the upgrade makes one balance query
                ' per account. A failed assignment is swallowed and update() still runs.
                sms.getSaldo()
                Try
                    c.DR.Item("codcli") = sms.IdClient
                Catch ex As Exception
                End Try
                c.update()
            Next
        End If

        'Actualizamos campos para los contactos
        If Not existeCampo("Contactos", "FechaNacimiento") Then
            ' An Exit Sub here skips the remaining columns, the field removal, CuentasGoogle and
            ' UpdateVersion7.
            If Not crearCampo("Contactos", "FechaNacimiento", "date", , True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "CP") Then
            If Not crearCampo("Contactos", "CP", "text(6)", "", True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Empresa") Then
            If Not crearCampo("Contactos", "Empresa", "text(50)", "", True) Then
                Exit Sub
            End If
        End If
        If Not existeCampo("Contactos", "Operador") Then
            If Not crearCampo("Contactos", "Operador", "text(30)", "", True) Then
                Exit Sub
            End If
        End If

        'Se han borrado campos que no utilizaba el programa. Si estos existen se borran
        UpdateVersion6QuitarCampos()
        UpdateVersion6Google()

        ' Chains into UpdateVersion7. An Exit Sub in the contact-column checks above skips this
        ' call, the field removal and CuentasGoogle.
        UpdateVersion7()
    End Sub

    Private Sub UpdateVersion7()
        'Creamos los recepción de Mensajes 
        If Not Me.existeCampo("Cuentas", "UID") Then
            Me.crearCampo("Cuentas", "UID", "long", 0)
            Dim C As New Cuentas
            For Each Cu As Cuenta In C
                Try
                    ' Existing accounts are set to 0 one at a time. A failed assignment is
                    ' swallowed and update() still runs for that account.
                    Cu.DR.Item("UID") = 0
                Catch ex As Exception

                End Try
                Cu.update()
            Next
        End If

        'Almacenamos si la cuenta tiene o no mensajes recibidos
        If Not Me.existeCampo("Cuentas", "TieneRecibidos") Then
            ' Same pattern as UID: a byte column with default 0, then every existing account is
            ' written with 0.
            Me.crearCampo("Cuentas", "TieneRecibidos", "byte", 0)
            Dim C As New Cuentas
            For Each Cu As Cuenta In C
                Try
                    Cu.DR.Item("TieneRecibidos") = 0
                Catch ex As Exception

                End Try
                Cu.update()
            Next
        End If

        'Creamos la tabla donde se almacenaran los Mensajes recibidos
        Dim Tabla As String
        Tabla = "SMSRecibidos"
        If Not existeTabla(Tabla) Then
            ' Unlike the other tables, no result here is checked. A failed step neither stops the
            ' later ones nor deletes the file. The key pairs account and UID, so a UID is unique
            ' only within one account.
            Me.crearTabla("SMSRecibidos")
            Me.crearCampo("SMSRecibidos", "idCuentaMelbetoSMS", "long")
            Me.crearCampo("SMSRecibidos", "UID", "long")
            Me.crearCampo("SMSRecibidos", "FechaMensaje", "datetime")
            Me.crearCampo("SMSRecibidos", "FechaRecepcion", "datetime")
            Me.crearCampo("SMSRecibidos", "DE", "varchar(30)")
            Me.crearCampo("SMSRecibidos", "PARA", "varchar(30)")
            Me.crearCampo("SMSRecibidos", "TEXTO", "memo")
            Me.crearCampo("SMSRecibidos", "Flags", "byte", "0", True)
            Me.crearClavePrimaria("SMSRecibidos", "idCuentaMelbetoSMS", "UID")
        End If

    End Sub

    Private Sub UpdateVersion6QuitarCampos()
        'Se han borrado campos que no utilizaba el programa. Si estos existen se borran
        If existeCampo("Contactos", "TieneVehiculo") Then
            ' Each drop is attempted only when existeCampo finds the field, so databases without
            ' these fields are left unchanged.
            borrarCampo("Contactos", "TieneVehiculo")
        End If
        If existeCampo("Contactos", "VehiculoMarca") Then
            borrarCampo("Contactos", "VehiculoMarca")
        End If
        If existeCampo("Contactos", "VehiculoModelo") Then
            borrarCampo("Contactos", "VehiculoModelo")
        End If
        If existeCampo("Contactos", "TieneCasa") Then
            borrarCampo("Contactos", "TieneCasa")
        End If
        If existeCampo("Contactos", "TieneHijos") Then
            borrarCampo("Contactos", "TieneHijos")
        End If
    End Sub
    Private Sub UpdateVersion6Google()
        'Creamos la tabla donde se guardan las cunetas auxiliares de Google.
        Dim Tabla As String
        Tabla = "CuentasGoogle"
        If Not existeTabla(Tabla) Then
            If Not crearTabla(Tabla) Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "IdCuenta", "Identity") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "mail", "text(250)") Then
                Exit Sub
            End If
            If Not crearCampo(Tabla, "clave", "text(250)") Then
                Exit Sub
            End If
            crearClavePrimaria(Tabla, "IdCuenta")
            ' Unique by default, so each mail address can appear in only one row.
            crearIndex(Tabla, "mail")
        End If
    End Sub
End Class
