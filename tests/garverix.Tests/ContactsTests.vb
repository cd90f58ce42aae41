Imports System.IO.Compression
Imports System.Linq
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports garverix

''' <summary>
''' Contacts and groups (jobs 11, 12, 14, 16, 17, 30, 38) through the program's own classes, each
''' on a new database. The wizard forms are driven the way their buttons drive them.
''' </summary>
<Collection("BBDD")>
Public Class ContactsTests
    Implements IDisposable

    Private Const Miembros As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly config As New clsConfig
    Private ReadOnly prefijo As String = config.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
    Private ReadOnly datos As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")

    Public Sub New()
        config.write(clsConfig.TipoConfig.usuario, "prefijointernacional", "0034")
        TestDb.Nueva()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        config.write(clsConfig.TipoConfig.usuario, "prefijointernacional", If(prefijo, ""))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", datos)
    End Sub

    ''' <summary>A control or field of a form, by its designer name.</summary>
    Friend Shared Function Ctl(ByVal o As Object, ByVal nombre As String) As Object
        Dim p = o.GetType().GetProperty(nombre, Miembros)
        Return If(p IsNot Nothing, p.GetValue(o, Nothing), o.GetType().GetField(nombre, Miembros).GetValue(o))
    End Function

    Friend Shared Sub Llamar(ByVal o As Object, ByVal metodo As String, ParamArray args As Object())
        o.GetType().GetMethod(metodo, Miembros).Invoke(o, args)
    End Sub

    ''' <summary>Runs accion, answering OK to every message box it shows.</summary>
    Friend Shared Sub SinMensajes(ByVal accion As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.Modal Then f.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
        Try
            accion()
        Finally
            t.Dispose()
        End Try
    End Sub

    Private Shared Function NuevoContacto(ByVal nombre As String, ByVal apellidos As String, ByVal movil As String) As Contacto
        Dim c As New Contacto(0)
        c.DR("nombre") = nombre
        c.DR("apellidos") = apellidos
        c.DR("movil") = movil
        Assert.False(c.update().HayError)
        Return c
    End Function

    Private Shared Function NuevaLista(ByVal nombre As String) As Lista
        Dim l As New Lista(0)
        l.DR("nombre") = nombre
        l.DR("descripcion") = ""
        Assert.False(l.update().HayError)
        Return l
    End Function

    ''' <summary>
    ''' The import wizard from step 1 to the end: fichero, then preparar on step 2 (source read),
    ''' the mapping of each source column (by the Tag the wizard gives it), the preview, the groups
    ''' to fill and the import.
    ''' </summary>
    Private Shared Sub Importar(ByVal fichero As String, ByVal preparar As Action(Of Form), ByVal campos As Dictionary(Of String, ctrImportCampoNew.ECampos), ByVal idLista As Long)
        Using f As New frmImportContactNEW
            f.Show()
            Ctl(f, "txtFile").Text = fichero
            Llamar(f, "btnSiguiente_Click", Nothing, EventArgs.Empty)
            If preparar IsNot Nothing Then preparar(f)
            For Each c As ctrImportCampoNew In Ctl(f, "pnCampos").Controls
                If campos.ContainsKey(CStr(c.Tag)) Then c.Campo = campos(CStr(c.Tag))
            Next
            Llamar(f, "btnSiguiente_Click", Nothing, EventArgs.Empty)
            For Each it As ListViewItem In Ctl(f, "UsrListView3").Items
                it.Checked = (CLng(it.Tag) = idLista)
            Next
            Llamar(f, "btnSiguiente_Click", Nothing, EventArgs.Empty)
        End Using
    End Sub

    Private Shared Function Mapa(ParamArray pares As Object()) As Dictionary(Of String, ctrImportCampoNew.ECampos)
        Dim d As New Dictionary(Of String, ctrImportCampoNew.ECampos)
        For i As Integer = 0 To pares.Length - 1 Step 2
            d.Add(CStr(pares(i)), CType(pares(i + 1), ctrImportCampoNew.ECampos))
        Next
        Return d
    End Function

    ''' <summary>"nombre apellidos movil" of each contact, in name order.</summary>
    Private Shared Function Agenda() As String
        Dim r As New List(Of String)
        For Each c As Contacto In New Contactos
            r.Add(Trim(c.DR("nombre") & " " & If(TypeOf c.DR("apellidos") Is DBNull, "", c.DR("apellidos"))) & " " & c.DR("movil"))
        Next
        Return String.Join("|", r)
    End Function

    <Fact>
    Public Sub Contactos_NuevoBuscarEditarEliminar()
        Dim id As Long = NuevoContacto("Ana", "Ruiz", "0034600111222").DR("idcontacto")
        Assert.Equal(1, New Contactos("Ana Ruiz").Count)
        Assert.Equal(id, CLng(New Contacto("Ana Ruiz", "0034600111222").DR("idcontacto")))
        Dim e As New Contacto(id)
        e.DR("email") = "ana@example.org"
        Assert.False(e.update().HayError)
        Assert.Equal("ana@example.org", New Contacto(id).DR("email"))
        Call New Contacto(id).delete()
        Assert.Equal(0, New Contactos().Count)
    End Sub

    <Fact>
    Public Sub Contacto_RepetidoRechazadoPorElIndiceUnico()
        NuevoContacto("Ana", "Ruiz", "0034600111222")
        Dim c As New Contacto(0)
        c.DR("nombre") = "ana"
        c.DR("apellidos") = "Ruiz"
        c.DR("movil") = "0034600111222"
        Assert.True(c.update().HayError)
        Assert.Equal(1, New Contactos().Count)
    End Sub

    <Fact>
    Public Sub Listas_GrupoConMiembrosEditarYEliminar()
        Dim id As Long = NuevoContacto("Ana", "Ruiz", "0034600111222").DR("idcontacto")
        Dim idL As Long = NuevaLista("Amigos").DR("idlistacontactos")
        Assert.True(New Lista(idL).addContacto(id))
        Assert.True(New Lista(idL).addContacto(id))
        Assert.Equal("Amigos (1 Contactos)", New Lista(idL).Texto)
        Assert.Equal(idL, CLng(New Contacto(id).Listas().Item(0).DR("idlistacontactos")))
        Dim otra As New Lista(0)
        otra.DR("nombre") = "Amigos"
        Assert.True(otra.update().HayError)
        Dim l As New Lista(idL)
        l.DR("nombre") = "Familia"
        Assert.False(l.update().HayError)
        Assert.Equal("Familia", New Listas().Item(0).DR("nombre"))
        Call New Lista(idL).delete()
        Assert.Equal(0, New Listas().Count)
        Assert.Equal(0, New Contacto(id).Listas().Count)
    End Sub

    <Fact>
    Public Sub ValidacionMovil_AceptaConPrefijoYRechaza()
        Dim v As New clsValidacionMovil
        Assert.Equal(0, v.validandoMovil("0034612345678").Fallo)
        Assert.Equal("0034612345678", v.validandoMovil("612345678").NuevoMovil)
        Assert.Equal(1, v.validandoMovil("612345678").Fallo)
        Assert.Equal("0034912345678", v.validandoMovil("34912345678").NuevoMovil)
        Assert.Equal(0, v.validandoMovil("00441234567890").Fallo)
        For Each malo In {"", "6123x5678", "1234", "0034512345678", "00346123456789", "0044123456789012345"}
            Assert.Equal(2, v.validandoMovil(malo).Fallo)
        Next
    End Sub

    <Fact>
    Public Sub Importar_FicheroDeTexto_ValidaRepetidosYAsignaGrupo()
        NuevoContacto("Ana", "Ruiz", "0034600111222")
        Dim idL As Long = NuevaLista("Clientes").DR("idlistacontactos")
        Dim f As String = Path.GetTempFileName()
        File.WriteAllText(f, "Movil;Nombre;Apellidos" & vbCrLf & "600111222;Ana;Ruiz" & vbCrLf & "611222333;Luis;Gomez" & vbCrLf &
                          "12;Mal;Numero" & vbCrLf & "0034512345678;Otro;Malo" & vbCrLf & "34699888777;Pepe;" & vbCrLf, Encoding.Default)
        Importar(f, Sub(w) CType(Ctl(w, "CheckBox1"), CheckBox).Checked = True,
                 Mapa("1", ctrImportCampoNew.ECampos.movil, "2", ctrImportCampoNew.ECampos.nombre, "3", ctrImportCampoNew.ECampos.apellidos), idL)
        Assert.Equal("Ana Ruiz 0034600111222|Luis Gomez 0034611222333|Pepe 0034699888777", Agenda())
        Assert.Equal(3, New Lista(idL).Contactos.Count)
        File.Delete(f)
    End Sub

    ''' <summary>Text handed over as the clipboard is (the inbox's "Importar contactos seleccionados").</summary>
    <Fact>
    Public Sub Importar_TextoDelPortapapeles()
        Using f As New frmImportContactNEW
            f.importarEstosDatos("0034633444555;Nora" & vbLf & "0034612;Corto")
            f.Show()
            Llamar(f, "btnSiguiente_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("Nora 0034633444555", Agenda())
    End Sub

    ''' <summary>A one-sheet .xlsx with inline strings, the parts Excel itself needs.</summary>
    Private Shared Sub EscribirXlsx(ByVal fichero As String, ByVal hoja As String, ByVal filas As String()())
        Dim celdas As New StringBuilder
        For r As Integer = 0 To filas.Length - 1
            celdas.Append("<row r=""" & (r + 1) & """>")
            For c As Integer = 0 To filas(r).Length - 1
                celdas.Append("<c r=""" & ChrW(65 + c) & (r + 1) & """ t=""inlineStr""><is><t>" & filas(r)(c) & "</t></is></c>")
            Next
            celdas.Append("</row>")
        Next
        Const rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        Dim partes As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & rel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""" & rel & """><sheets><sheet name=""" & hoja & """ sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & rel & "/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & celdas.ToString() & "</sheetData></worksheet>"}}
        Using z As New ZipArchive(File.Create(fichero), ZipArchiveMode.Create)
            For Each p In partes
                Using w As New StreamWriter(z.CreateEntry(p.Key).Open())
                    w.Write(p.Value)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Importar_HojaExcel()
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        EscribirXlsx(f, "Clientes", {New String() {"Nombre", "Movil", "Empresa"}, New String() {"Rosa", "644555666", "ACME"},
                                     New String() {"Juan", "655666777", "Beta"}, New String() {"Sin", "12", "X"}})
        Importar(f, Sub(w)
                        CType(Ctl(w, "NumericUpDown1"), NumericUpDown).Value = 2
                        CType(Ctl(w, "cmbExcelHoja"), ComboBox).SelectedIndex = 0
                    End Sub, Mapa("1", ctrImportCampoNew.ECampos.nombre, "2", ctrImportCampoNew.ECampos.movil, "3", ctrImportCampoNew.ECampos.empresa), 0)
        Assert.Equal("Juan 0034655666777|Rosa 0034644555666", Agenda())
        Assert.Equal("ACME", New Contactos("Rosa").Item(0).DR("empresa"))
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub Importar_TablaDeOtraBaseDeDatos()
        Dim otra As String = TestDb.Nueva()
        NuevoContacto("Marta", "Diaz", "677888999")
        NuevoContacto("Carlos", "Vega", "0034688999000")
        TestDb.Nueva()
        Importar(otra, Sub(w) CType(Ctl(w, "cmbTabla"), ComboBox).SelectedItem = "Contactos",
                 Mapa("Movil", ctrImportCampoNew.ECampos.movil, "Nombre", ctrImportCampoNew.ECampos.nombre, "Apellidos", ctrImportCampoNew.ECampos.apellidos), 0)
        Assert.Equal("Carlos Vega 0034688999000|Marta Diaz 0034677888999", Agenda())
    End Sub

    <Fact>
    Public Sub ImportarAntiguo_MovilConMas()
        NuevoContacto("Ana", "Ruiz", "0034600111222")
        Using f As New frmImportContact
            f.SendContacto("Nora" & vbTab & "+34633444555" & vbLf & "Ana" & vbTab & "+34600111222" & vbLf)
            f.Show()
            Llamar(f, "ImportandoContactos")
        End Using
        Assert.Equal("Ana Ruiz 0034600111222|Nora 0034633444555", Agenda())
    End Sub

    <Fact>
    Public Sub ImportarAntiguo_ListaEnviadaAlFormulario()
        NuevoContacto("Ana", "Ruiz", "0034600111222")
        Dim idL As Long = NuevaLista("Movil").DR("idlistacontactos")
        Using f As New frmImportContact
            f.SendContacto("Nora" & vbTab & "633444555" & vbLf & "Ana" & vbTab & "600111222" & vbLf)
            f.Show()
            For Each it As ListViewItem In Ctl(f, "UsrListView2").Items
                it.Checked = (CLng(it.Tag) = idL)
            Next
            Llamar(f, "ImportandoContactos")
        End Using
        Assert.Equal("Ana Ruiz 0034600111222|Nora 0034633444555", Agenda())
        Assert.Equal("Nora", New Lista(idL).Contactos().Item(0).DR("nombre"))
    End Sub

    ''' <summary>
    ''' The side agenda: a search with pattern characters, a group's header and members sent with
    ''' Enter, and a contacts reload while the combo stays on "Nuevo Grupo".
    ''' </summary>
    <Fact>
    Public Sub Agenda_BuscarYEnviarUnGrupo()
        Dim id As Long = NuevoContacto("Tienda 2*3", "", "0034600111222").DR("idcontacto")
        NuevoContacto("Ana", "Ruiz", "0034611222333")
        Assert.True(New Lista(CLng(NuevaLista("Amigos").DR("idlistacontactos"))).addContacto(id))
        Dim a As New ctrAgenda
        Dim lista As ListView = Ctl(a, "UsrListView1")
        Dim grupos As ComboBox = Ctl(a, "cmbGruposLocal")
        a.loadListas()
        CType(Ctl(a, "txtBuscarAgenda"), TextBox).Text = "2*3"
        a.refreshContactos()
        Assert.Equal("Tienda 2*3", lista.Items.Cast(Of ListViewItem).Single().Text)
        grupos.SelectedIndex = 3
        Assert.Equal(2, lista.Items.Count)
        Assert.NotEqual(IntPtr.Zero, lista.Handle) ' a list keeps a selection once it is created
        For Each it As ListViewItem In lista.Items
            it.Selected = True
        Next
        Assert.Equal(2, lista.SelectedItems.Count)
        Llamar(a, "UsrListView1_KeyUp", lista, New KeyEventArgs(Keys.Enter))
        SinMensajes(Sub() grupos.SelectedIndex = 0)
        a.loadContactos()
        Assert.Equal(2, lista.Items.Count)
    End Sub

    <Fact>
    Public Sub Exportar_BusquedaYGrupoAFichero()
        Dim id As Long = NuevoContacto("Ana", "Ruiz", "0034600111222").DR("idcontacto")
        NuevoContacto("Luis", "Gomez", "0034611222333")
        Dim idL As Long = NuevaLista("Amigos").DR("idlistacontactos")
        Call New Lista(idL).addContacto(id)
        Dim fichero As String = Path.GetTempFileName()
        Using f As New frmBusquedaAvanzada
            f.Show()
            Llamar(f, "Button1_Click", Nothing, EventArgs.Empty)
            CType(Ctl(f, "SaveFileDialog1"), SaveFileDialog).FileName = fichero
            SinMensajes(Sub() Llamar(f, "exportar", CType(Ctl(f, "UsrListView1"), ListView).Items))
        End Using
        Assert.Equal({"0034600111222;Ana;Ruiz;;;;;;", "0034611222333;Luis;Gomez;;;;;;"}, File.ReadAllLines(fichero, Encoding.Default))
        Using f As New frmExportarContactos
            f.cargarContactos(idL)
            CType(Ctl(f, "SaveFileDialog1"), SaveFileDialog).FileName = fichero
            SinMensajes(Sub() Llamar(f, "exportar"))
        End Using
        Assert.Equal({"0034600111222;Ana;Ruiz;;;;;;"}, File.ReadAllLines(fichero, Encoding.Default))
        File.Delete(fichero)
    End Sub

    ''' <summary>Points LocalApplicationData (Mono: XDG_DATA_HOME) at a new folder and returns its Melbeto folder.</summary>
    Private Shared Function CarpetaDatos() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "datos-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", d)
        Directory.CreateDirectory(Path.Combine(d, "Melbeto", "google"))
        Return Path.Combine(d, "Melbeto")
    End Function

    <Fact>
    Public Sub Outlook_ContactosYListasDeDistribucion()
        File.WriteAllText(Path.Combine(CarpetaDatos(), "outlook-contacts.xml"),
            "<folder name=""Contactos""><contact fullName=""Olga Perez"" mobile=""600777888"" entryId=""E1""/>" &
            "<distList name=""Oficina""><member name=""Olga Perez""/></distList>" &
            "<folder name=""Trabajo""><contact fullName=""Tomas Ruiz"" mobile=""611000111""/></folder></folder>")
        Dim o As New clsOutLookContact
        Assert.Equal(clsOutLookContact.OutLook_Contact_tSalida.Ok, o.ObtenerContactos())
        Assert.Equal({"Olga Perez", "600777888", "E1"}, CType(o.Contacts(1), String()))
        Assert.Equal("611000111", CType(o.Contacts(2), String())(1))
        Assert.Equal("Oficina", o.Lists(1))
        o.ObtenerContactos("Oficina")
        Assert.Equal(1, o.Contacts.Count)
        Assert.Equal("Olga Perez", CType(o.Contacts(1), String())(0))
    End Sub

    <Fact>
    Public Sub Gmail_CuentaRechazaClaveMalaYDaContactosYGrupos()
        File.WriteAllText(Path.Combine(CarpetaDatos(), "google", "demo@gmail.com.xml"),
            "<account password=""secreta""><group id=""amigos"" title=""Amigos""/>" &
            "<contact title=""Gema Sanz"" groups=""amigos""><phoneNumber rel=""mobile"">+34622111000</phoneNumber></contact>" &
            "<contact title=""Hugo Vidal""><phoneNumber rel=""mobile"">644000222</phoneNumber></contact></account>")
        Assert.False(New clsGoogleContacts("demo@gmail.com", "mala").Autentificar().logado)
        Assert.True(New clsGoogleContacts("demo@gmail.com", "secreta").Autentificar().logado)
        Dim g As New clsGoogleContacts("demo@gmail.com", "secreta")
        Assert.Equal(2, g.obtenerContactos().Contactos.TotalResults)
        Dim grupos = g.obtenerGrupos()
        Assert.Equal("Amigos", grupos.Grupos.Entries(0).Title)
        Dim r = g.obtenerContactos(grupos.Grupos.Entries(0).Id)
        Assert.Equal("Gema Sanz", r.Contactos.Entries(0).Title)
        Assert.Equal("+34622111000", r.Contactos.Entries(0).Phonenumbers(0).Value)
    End Sub
End Class
