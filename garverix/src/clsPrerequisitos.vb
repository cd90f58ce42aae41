Imports System.IO
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports garverix.clsBBDD

''' <summary>
''' Comprueba los Prerequisitos de la aplicación al iniciar
''' </summary>
Public Class clsPrerequisitos
    ''' <summary>
    ''' Evento que se enviará conforme se vaya realizando la revion de prerequisitos
    ''' </summary>
    ''' <param name="mensaje">Texto que representa la comprobacion realizada</param>
    ''' <param name="value">Porcentaje completado. Si value es > 100 se considerá que es indeterminado. Se usará para poner todo el proceso en el nivel 100.</param>
    Public Event Progress(ByVal mensaje As String, ByVal value As Integer)
        
    ''' <summary>
    ''' Devuelve el Path donde está instalado al aplicación
    ''' </summary>
    Public ReadOnly Property PathProgram() As String
        Get
            ' The trailing backslash lets callers append a file name directly, as verifyBBDD does
            ' with the database file.
            PathProgram = System.Windows.Forms.Application.StartupPath
            If (Not PathProgram.EndsWith("\")) Then
                PathProgram = PathProgram & "\"
            End If
        End Get
    End Property
    
    ''' <summary>
    ''' Devuelve la carpeta dond deben guardarse los datos del programa
    ''' </summary>
    Public ReadOnly Property PathProgramData() As String
        Get
            Dim pathconfig As String
            pathconfig = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            ' When the local application data folder cannot be resolved, program data falls back
            ' to the install folder.
            If pathconfig = "" Then
                pathconfig = System.Windows.Forms.Application.StartupPath
                If (Not pathconfig.EndsWith("\")) Then
                    pathconfig = pathconfig & "\"
                End If
            Else
                If (Not pathconfig.EndsWith("\")) Then
                    pathconfig = pathconfig & "\"
                End If
                
                Dim pconfig As String = pathconfig & "\Melbeto"
                If Directory.Exists(pconfig) Then
                    pathconfig = pconfig & "\"
                Else
                    ' If the Melbeto subfolder cannot be created, the error is ignored and the
                    ' base local data folder is used instead.
                    Try
                        Directory.CreateDirectory(pconfig)
                        If Directory.Exists(pconfig) Then pathconfig = pconfig & "\"
                    Catch ex As Exception
                        
                    End Try
                End If
            End If
            ' Every branch ends with a backslash, so callers can always append a file name.
            If (Not pathconfig.EndsWith("\")) Then
                pathconfig = pathconfig & "\"
            End If
            PathProgramData = pathconfig
        End Get
    End Property

    ''' <summary>
    ''' Devuelve la version de la aplicación en formato mayor.medio.minor. Ejemplo 1.1.33
    ''' </summary>
    Public ReadOnly Property version() As String
        Get
            Dim versionString As String = System.Windows.Forms.Application.ProductVersion
            Dim vv() As String = versionString.Split(New [Char]() {"."c})
            If vv.GetLength(0) > 2 Then
                'Actualizamos la versión en config
                Dim config As New clsConfig
                config.write(clsConfig.TipoConfig.usuario, "version", vv(0) & "." & vv(1) & "." & vv(2))
                config = Nothing
                Return (vv(0) & "." & vv(1) & "." & vv(2))
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Devuelve la versión del aplicativo con la versión de build
    ''' </summary>
    Public ReadOnly Property versionBuild() As String
        Get
            Dim versionString As String = System.Windows.Forms.Application.ProductVersion
            Dim vv() As String = versionString.Split(New [Char]() {"."c})
            If vv.GetLength(0) > 2 Then
                versionBuild = vv(0) & "." & vv(1) & "." & vv(2) & If(vv.GetLength(0) > 3, " (Build. " & vv(3) & ")", "")
            Else
                versionBuild = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' comprueba que Outlook está instalado y devuelve true si lo estuviera
    ''' </summary>
    Public ReadOnly Property IsInstallOutLook() As Boolean
        Get
            ' Only the key's presence under the current user counts; no value inside it is read.
            Dim regkey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\Outlook", False)
            If regkey Is Nothing Then
                Return False
            End If
            regkey.Close()
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Comprueba si estaba instalado sms melbeto para la importacion de datos
    ''' </summary>
    Public ReadOnly Property IsInstallOldMelbeto() As String
        Get
            Dim p As String
            ' Returns the trimmed path only when the stored path is non-blank and the file exists;
            ' otherwise it returns "".
            Dim regkey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\Melbeto Mensajes SMS\BD")
            If (regkey Is Nothing) Then
                Return ""
            Else
                p = CStr(regkey.GetValue("Path", ""))
                regkey.Close()
                If p.Trim = "" Then
                    Return ""
                Else
                    If File.Exists(p.Trim) Then
                        Return p.Trim
                    Else
                        Return ""
                    End If
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Verifica que el programa tenga una base de datos asignada.
    ''' </summary>
    Public Function verifyBBDD() As Header.errorMSG
        'Comprobamos que el path inicial está configurado, si no es la primera vez que se usa la aplicación
        Dim config As New clsConfig
        Dim pathbd As String = config.read(clsConfig.TipoConfig.usuario, "pathdb").Trim()
        RaiseEvent Progress("Localizando Base de datos", 10)
        
        Dim err As New Header.errorMSG
        err.ErrorNum = Header.ERRORES.OK
        ' An empty "pathdb" means first use. The database beside the executable is adopted and
        ' stored, so later runs take the other branch.
        If pathbd = "" Then
            RaiseEvent Progress("Base de datos no configurada", 20)

            If File.Exists(Me.PathProgram & "bdMelbetoMensajes.mdb") = False Then
                RaiseEvent Progress("Base de datos no localizada", 30)
                err.ErrorNum = Header.ERRORES.ERR_BASE_DATOS_NOLOCALIZADA
                err.ErrorMensaje = "La base de Datos no existe"
                Return err
            Else
                RaiseEvent Progress("Base de datos seleccionada", 30)
                config.write(clsConfig.TipoConfig.usuario, "pathdb", Me.PathProgram & "bdMelbetoMensajes.mdb")
            End If
        Else
            If File.Exists(pathbd) = False Then
                RaiseEvent Progress("Base de datos no localizada", 30)
                err.ErrorNum = Header.ERRORES.ERR_BASE_DATOS_NOLOCALIZADA
                err.ErrorMensaje = "La base de Datos no existe"
                Return err
            Else
                RaiseEvent Progress("Base de datos localizada en " & pathbd, 30)
            End If
        End If
        
        ' The shared connection is closed at the end on every path that gets past the file checks.
        Dim cnx As clsBBDD = Conexiones.BBDD
        Dim version As String = cnx.versionBBDD()

        RaiseEvent Progress("Buscando Versión Base de Datos", 40)
        'Si la version != null la base de datos existe, comprobamos la version
        If cnx.versionBBDD = "" Then
            'La base de datos no tiene la tabla configuracion (versión) no es la actual
            err.ErrorNum = Header.ERRORES.ERR_ACCESO_DATOS
            err.ErrorMensaje = "No es posible obtener la versión de la base de datos"
            RaiseEvent Progress("Versión Base de Datos no localizada", 50)
        Else
            RaiseEvent Progress("Versión Base de Datos localizada", 50)
            ' This must match the three-part application version exactly; any difference is
            ' reported as an out-of-date database.
            If Not Me.version = version Then
                RaiseEvent Progress("Actualizando base de datos.", 50)
                err.ErrorNum = Header.ERRORES.ERR_BASE_DATOS_NOACTUALIZADA
                err.ErrorMensaje = "La base de datos no esta actualizada con la aplicación"
            Else
                'Mirmas si existe la Clave de configuración FINI
                'Si no está establecida no se ha usado el programa
                Dim d As DataSet = cnx.consulta("Select * From Configuracion WHERE clave=""fini""")
                Try
                    ' Seeding runs only when there is no "fini" row and no accounts exist. An
                    ' exception here is swallowed, and the result is still OK.
                    If d.Tables(0).Rows.Count = 0 Then
                        'No existe la clave de FINI
                        'Miramos que no exista la colección de cuentas
                        Dim cuentas As New Cuentas
                        If cuentas.Count = 0 Then
                            ' The value has ten digits, year through hour. "hh" uses the 12-hour
                            ' clock.
                            Dim fecha As String = Format(Now, "yyyyMMddhh")
                            'Creamos Fini
                            cnx.consulta("INSERT INTO Configuracion values (""fini"",""" & fecha & """)")
                        
                            'Creamos Padmin
                            Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)
                            c.Encrypt(fecha, "yhabbazn")
                            Dim a As DataSet = cnx.consulta("Select * From Configuracion WHERE clave=""padmin""")
                            ' Any existing "padmin" row is removed first, so only one remains
                            ' after the insert.
                            If a.Tables(0).Rows.Count > 0 Then
                                'eliminamos la contraseña y creamos de nuevo
                                cnx.consulta("Delete From Configuracion WHERE clave=""padmin""")
                            
                            End If
                            ' "padmin" stores the encrypted form of the same timestamp saved as
                            ' "fini".
                            cnx.consulta("INSERT INTO Configuracion values (""padmin"",""" & c.Encrypt(fecha, "yhabbazn") & """)")
                        End If
                        cuentas = Nothing
                    End If
                    d = Nothing
                Catch ex As Exception
                    'No sumamos nada a fecha inicial, probablemente no exista base de datos
                End Try
                
                RaiseEvent Progress("Base de datos correcta.", 50)
                err.ErrorNum = Header.ERRORES.OK
                
            End If
        End If
        cnx.Cerrar()
        Return err
    End Function
    
    
    ''' <summary>
    ''' Verifica que haya cuentas configuradas
    ''' </summary>
    Public Function verifyCuentas() As Header.errorMSG
        ' Progress continues from verifyBBDD, which stops at 50, and this step ends the sequence
        ' at 100.
        RaiseEvent Progress("Verificando Cuentas.", 70)
        Dim err As New Header.errorMSG
        'Finalmente verificamos que además existen cuentas
        Dim cuenta As New Cuentas
        Dim numcuentas As Integer = cuenta.Count()
        If numcuentas = 0 Then
            RaiseEvent Progress("Cuentas no configuradas.", 100)
            err.ErrorNum = Header.ERRORES.ERR_NO_HAY_CUENTAS
            err.ErrorMensaje = "no hay cuentas configuradas"
        Else
            RaiseEvent Progress("Cuentas configuradas.", 100)
            err.ErrorNum = Header.ERRORES.OK

        End If
        Return err
    End Function
    

End Class
