Imports System.Reflection
Imports System.Windows.Forms
Imports garverix
Imports garverix.Header

''' <summary>
''' The database jobs through the program's own code on the Jet stand-in (stubs/Jet): creation,
''' verification, CRUD, the Jet SQL the program sends, upgrade from an older version, compaction.
''' </summary>
<Collection("BBDD")>
Public Class DatabaseTests
    Implements IDisposable
    Private f As String = TestDb.Nueva()

    Public Sub Dispose() Implements IDisposable.Dispose
        TestDb.Usar(f)
        File.Delete(f)
    End Sub

    Private Shared Function Filas(ByVal sql As String) As DataRowCollection
        Return Conexiones.BBDD.consulta(sql).Tables(0).Rows
    End Function

    <Fact>
    Public Sub Creacion_ConTodasLasTablasYVerificada()
        Dim tablas As New List(Of String)
        For Each r As DataRow In Conexiones.BBDD.GetTables().Rows
            tablas.Add(r("TABLE_NAME"))
        Next
        For Each t In {"Configuracion", "Cuentas", "Contactos", "ListaContactos", "Rel_ListaContactos_Contactos", "BandejaSalida", "Enviados", "MensajePredefinido",
                       "CuentasSMSPremium", "MensajesRecibidos", "TareasProgramadas", "TareaProgramadaMensajes", "MensajesMovil", "CuentasGoogle", "SMSRecibidos"}
            Assert.Contains(t, tablas)
        Next
        ' Another file's columns, as the import from an Access file reads them.
        Dim otra As New clsBBDD
        Dim columnas As New List(Of String)
        For Each r As DataRow In otra.GetTableColumns(f, "Contactos").Rows
            columnas.Add(r("COLUMN_NAME"))
        Next
        otra.Cerrar()
        Assert.Equal({"idContacto", "Nombre", "Movil", "Comentario"}, columnas.GetRange(0, 4))
        Assert.Contains("Operador", columnas)

        Dim pre As New clsPrerequisitos
        Assert.Equal(ERRORES.OK, pre.verifyBBDD().ErrorNum)
        Assert.Equal(pre.version, Conexiones.BBDD.versionBBDD())
        Assert.Equal(1, Filas("Select * From Configuracion WHERE clave=""padmin""").Count)
    End Sub

    <Fact>
    Public Sub Crud_ContactoListaRelacionYBorradoEnCascada()
        Dim c As New Contacto(0)
        c.DR("Nombre") = "Ana" : c.DR("Movil") = "600111222" : c.DR("Apellidos") = "Gil"
        Assert.False(c.update().HayError)
        Dim idC As Long = c.DR("idContacto")
        Dim l As New Lista(0)
        l.DR("Nombre") = "Amigos"
        Assert.False(l.update().HayError)
        Dim idL As Long = l.DR("idListaContactos")
        Assert.True(idC > 0 AndAlso idL > 0)
        Assert.True(l.addContacto(idC))
        Assert.Equal(1, l.Contactos.Count)

        Dim ds = Conexiones.BBDD.consulta("select * from contactos where idcontacto=" & idC)
        ds.Tables(0).Rows(0)("Alias") = "anita"
        Conexiones.BBDD.Actualizar(ds)
        Assert.False(Conexiones.BBDD.ErrorMensajes.HayError)
        Assert.Equal("anita", New Contacto(idC).DR("Alias"))

        ' Deleting the contact deletes its list memberships, not the list.
        Assert.NotNull(Conexiones.BBDD.consulta("delete * from Contactos where idContacto=" & idC))
        Assert.Equal(0, Filas("select * from Rel_ListaContactos_Contactos where idlistacontactos=" & idL).Count)
        Assert.Equal(1, Filas("select * from ListaContactos").Count)
    End Sub

    <Fact>
    Public Sub Dialecto_ElSqlDeJetDelProgramaFunciona()
        Dim db = Conexiones.BBDD
        ' Text compared without case; "double-quoted" strings; text(n) is enforced.
        Assert.Equal(1, Filas("Select * from configuracion where clave='version'").Count)
        Assert.Equal(1, Filas("Select * From Configuracion WHERE clave=""FINI""").Count)
        Assert.Null(db.consulta("INSERT INTO Configuracion values (""clavemuylarga"",""0"")"))

        ' @@IDENTITY on the same connection; & with Null as ""; TOP n.
        db.consulta("insert into contactos (nombre,movil) values ('Luis','600000001')")
        Dim id1 = db.LastInsertId
        db.consulta("insert into contactos (nombre,movil,apellidos) values ('Eva','600000002','Gil')")
        Assert.Equal(id1 + 1, db.LastInsertId)
        Dim nombres = Filas("select idcontacto,trim(nombre & ' ' & apellidos) as nombre,movil from contactos order by nombre")
        Assert.Equal("Eva Gil", nombres(0)("nombre"))
        Assert.Equal("Luis", nombres(1)("nombre"))
        Assert.Equal(1, Filas("select  * from contactos where trim(nombre & ' ' & apellidos)='Luis'").Count)
        Assert.Equal("Luis", Filas("Select TOP 1 * FROM contactos Order By idcontacto")(0)("nombre"))

        ' #dates# (month first), a d/M/yyyy text date, Now; types come back as the code casts them.
        db.consulta("update contactos set FechaNacimiento=#01/15/2024# where idcontacto=" & id1)
        Assert.Equal(New Date(2024, 1, 15), Filas("select * from contactos where FechaNacimiento between #01/14/2024# and #01/16/2024#")(0)("FechaNacimiento"))
        db.consulta("update contactos set FechaNacimiento='25/01/2024 10:30' where idcontacto=" & id1)
        Assert.Equal(New Date(2024, 1, 25, 10, 30, 0), Filas("select * from contactos where idcontacto=" & id1)(0)("FechaNacimiento"))
        db.consulta("insert into configuracion (clave,valor) values ('fcompact',Now)")
        Assert.True(Math.Abs(DateDiff(DateInterval.Minute, CDate(Filas("select * from configuracion where clave='fcompact'")(0)("valor")), Now)) < 2)

        ' True is -1; Yes/No defaults; byte/long/bit/memo types; DELETE *.
        db.consulta("insert into cuentas (usuario) values ('u1')")
        db.consulta("update cuentas set principal=true where idCuenta=" & db.LastInsertId)
        Dim cuenta = Filas("select * from cuentas where principal=true")(0)
        Assert.Equal(1, Filas("select * from cuentas where principal=-1").Count)
        Assert.IsType(Of Boolean)(cuenta("MostradoSaldoControl"))
        Assert.IsType(Of Byte)(cuenta("TipoRemitente"))
        Assert.Equal(1, CInt(cuenta("TipoRemitente")))
        Assert.IsType(Of Integer)(cuenta("Saldo"))
        Assert.Equal(GetType(String), db.consulta("select * from contactos").Tables(0).Columns("Comentario").DataType)
        db.consulta("INSERT INTO CuentasSMSPremium (Descripcion,Cuenta,Contraseña,Palabra) values ('d','c','p','w')")
        Assert.Equal(True, Filas("select * from CuentasSMSPremium")(0)("Activo"))
        ' No account is left behind for code that later reads the shared connection.
        db.consulta("delete * from Cuentas")
        Assert.Equal(0, Filas("select * from cuentas").Count)
    End Sub

    <Fact>
    Public Sub Actualizacion_DesdeLaVersion413()
        Dim db = Conexiones.BBDD
        db.consulta("insert into contactos (nombre,movil) values ('Ana','600')")
        ' The 4.1.3 layout: no CuentasGoogle/SMSRecibidos, no Contactos.CP/Empresa, an old column left.
        For Each s In {"drop table CuentasGoogle", "drop table SMSRecibidos", "ALTER TABLE Contactos drop COLUMN CP", "ALTER TABLE Contactos drop COLUMN Empresa",
                       "ALTER TABLE Contactos ADD COLUMN TieneVehiculo bit", "update configuracion set valor='4.1.3' where clave='version'"}
            Assert.NotNull(db.consulta(s))
        Next
        Dim pre As New clsPrerequisitos
        Assert.Equal(ERRORES.ERR_BASE_DATOS_NOACTUALIZADA, pre.verifyBBDD().ErrorNum)

        Dim upd As New clsCreateMDB(Conexiones.BBDD)
        upd.updateDDBB()
        db.consulta("update configuracion set valor='" & pre.version & "' where clave='version'")
        Assert.True(upd.existeTabla("CuentasGoogle") AndAlso upd.existeTabla("SMSRecibidos"))
        Assert.True(upd.existeCampo("Contactos", "CP") AndAlso upd.existeCampo("Contactos", "Empresa"))
        Assert.False(upd.existeCampo("Contactos", "TieneVehiculo"))
        Assert.Equal("Ana", Filas("select * from contactos")(0)("nombre"))
        Assert.Equal(ERRORES.OK, pre.verifyBBDD().ErrorNum)
    End Sub

    <Fact>
    Public Sub Compactar_ConservaLosDatos()
        Conexiones.BBDD.consulta("insert into contactos (nombre,movil) values ('Ana','600')")
        Dim res = New UtilAccess().Compactar()
        Assert.False(res.HayError, res.mensaje)
        Assert.Equal("Base de datos compactada.", res.mensaje)
        Assert.True(File.Exists(res.FileBackUp))
        File.Delete(res.FileBackUp)
        Assert.False(File.Exists(f & "_tmp"))
        Assert.Equal("Ana", Filas("select nombre from contactos")(0)(0))
        Assert.Equal(1, Filas("select * from configuracion where clave='fcompact'").Count)
    End Sub

    <Fact>
    Public Sub ImportarVersionAnterior_ConUnaCuentaYaElegida()
        ' A database of the previous version's schema, made through the stand-in.
        Dim viejo = Path.Combine(Path.GetTempPath(), "garverix-old-" & Guid.NewGuid.ToString("N") & ".mdb")
        Dim cat As New ADOX.Catalog
        cat.Create("Data Source=" & viejo).Close()
        Dim otra As New clsBBDD
        For Each s In {"create table canales (usuario text(50), clave text(50), nombre text(50), remopc byte, remitente text(16), tini text(50), tfin text(50), movil text(20), principal bit)",
                       "insert into canales values ('viejo','nowy<>@B','Cuenta vieja',0,'Viejo','','','600000009',True)",
                       "create table abonados (codigo text(20), alias text(50))", "insert into abonados values ('600111111','Pepe')"}
            Assert.NotNull(otra.consulta(viejo, s))
        Next
        otra.Cerrar()
        Conexiones.BBDD.consulta("insert into cuentas (usuario,clave,nombredecuenta) values ('demo','" & New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt("demo2468", "ENCRYPTION_KEY_PLACEHOLDER") & "','demo')")
        Const B As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Using vista As New ctrViewCuenta, imp As New frmImportLastVersion
            ' The account box of the main window, with the demo account chosen, follows the import.
            vista.loadCuentas()
            Dim evento = GetType(ctrViewCuenta).Assembly.GetType("garverix.Eventos").GetField("evento").GetValue(Nothing)
            Dim ev = evento.GetType().GetEvent("EventCuentaEnvioCambio")
            Dim h = [Delegate].CreateDelegate(ev.EventHandlerType, vista, "cuentaActivada")
            ev.AddEventHandler(evento, h)
            Try
                imp.Show()
                CType(imp.GetType().GetProperty("Button2", B).GetValue(imp, Nothing), Button).Tag = viejo
                CType(imp.GetType().GetProperty("Button1", B).GetValue(imp, Nothing), Button).PerformClick()
            Finally
                ev.RemoveEventHandler(evento, h)
                File.Delete(viejo)
            End Try
            Dim nueva = Filas("select * from cuentas where usuario='viejo'")
            Assert.Equal(1, nueva.Count)
            Assert.Equal(CLng(nueva(0)("idcuenta")), vista.idCuenta)
        End Using
        Assert.Equal("600111111", Filas("select * from contactos where nombre='Pepe'")(0)("movil"))
    End Sub

End Class
