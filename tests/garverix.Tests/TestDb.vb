Imports garverix

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a new database made the way the program makes it at start-up, and points the
''' program's three shared connections and the registry value pathdb at it. The user's own pathdb
''' comes back when the test run ends.
''' </summary>
Public Module TestDb
    Private ReadOnly config As New clsConfig

    Sub New()
        Dim valor As String = config.read(clsConfig.TipoConfig.usuario, "pathdb")
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() config.write(clsConfig.TipoConfig.usuario, "pathdb", If(valor, ""))
    End Sub

    Public Function Nueva() As String
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "garverix-" & Guid.NewGuid.ToString("N") & ".mdb")
        Usar(fichero)
        Dim crear As New clsCreateMDB(fichero)
        crear.createEstructureCurrentVersion()
        Return fichero
    End Function

    Public Sub Usar(ByVal fichero As String)
        Conexiones.BBDD.Cerrar()
        Conexiones.BBDDEnvio.Cerrar()
        Conexiones.BBDDSMSPremium.Cerrar()
        config.write(clsConfig.TipoConfig.usuario, "pathdb", fichero)
    End Sub
End Module
