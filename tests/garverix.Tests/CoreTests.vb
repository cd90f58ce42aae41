Imports System.Windows.Forms
Imports garverix

<Collection("BBDD")>
Public Class CoreTests

    <Fact>
    Public Sub Crypt_RoundTrip_ConLasClavesDelPrograma()
        Dim c As New clsCrypt(clsCrypt.Providers.Rijndael)
        For Each clave In {"ENCRYPTION_KEY_PLACEHOLDER", "yhabbazn", "CLAVE_CIFRADO", "7usuario"}
            Dim cifrado As String = c.Encrypt("contraseña 1", clave)
            Assert.NotEqual("contraseña 1", cifrado)
            Assert.Equal("contraseña 1", c.Decrypt(cifrado, clave))
            Assert.NotEqual("contraseña 1", c.Decrypt(cifrado, clave & "x"))
        Next
        ' "fini" (10 digits) plus the longest admin password (25) fits Configuracion.Valor text(50).
        Assert.True(c.Encrypt("2024010203" & New String("a"c, 25), "yhabbazn").Length <= 50)
        Assert.Equal("", c.Decrypt("", "yhabbazn"))
        Assert.ThrowsAny(Of Exception)(Function() c.Decrypt("no es base64!", "yhabbazn"))
    End Sub

    Private Shared Function Ordenar(tipo As CmeSorter.colType, orden As SortOrder, ParamArray celdas As String()) As String
        Dim lista As New List(Of ListViewItem)
        For Each t In celdas
            lista.Add(New ListViewItem({"x", t}))
        Next
        Dim sorter As New CmeSorter(1, tipo, orden)
        lista.Sort(Function(a, b) sorter.Compare(a, b))
        Return String.Join(";", lista.ConvertAll(Function(li) li.SubItems(1).Text))
    End Function

    <Fact>
    Public Sub CmeSorter_OrdenaTextoNumeroYFecha()
        Assert.Equal("a;B;c", Ordenar(CmeSorter.colType.colText, SortOrder.Ascending, "c", "a", "B"))
        Assert.Equal("100;20;3", Ordenar(CmeSorter.colType.colText, SortOrder.Ascending, "20", "3", "100"))
        Assert.Equal("3;20;100", Ordenar(CmeSorter.colType.colNumber, SortOrder.Ascending, "20", "3", "100"))
        Assert.Equal("100;20;3", Ordenar(CmeSorter.colType.colNumber, SortOrder.Descending, "20", "3", "100"))
        Dim d1 = New Date(2023, 12, 31).ToString(), d2 = New Date(2024, 1, 2).ToString(), d3 = New Date(2024, 11, 1).ToString()
        Assert.Equal(d1 & ";" & d2 & ";" & d3, Ordenar(CmeSorter.colType.colDate, SortOrder.Ascending, d3, d1, d2))
    End Sub

    ''' <summary>
    ''' A database created the way start-up does it: the admin password is empty at first; once
    ''' set (stored as frmConfig stores it, "fini" + password) the right one is accepted and a
    ''' wrong one refused.
    ''' </summary>
    <Fact>
    Public Sub PasswordAdmin_AceptaLaCorrectaYRechazaOtra()
        Dim f As String = Path.Combine(Path.GetTempPath(), "garverix-" & Guid.NewGuid().ToString("N") & ".mdb")
        Dim anterior As clsBBDD = Conexiones.BBDD
        Try
            Dim db As New clsCreateMDB(f)
            db.createEstructureCurrentVersion()
            Conexiones.BBDD = New clsBBDD
            Conexiones.BBDD.conectar(f)
            Dim seg As New SecurityD.clsSecurity
            Assert.True(seg.IsPassword("", False))
            Assert.False(seg.IsPassword("secreta", False))

            Dim fini As String = Conexiones.BBDD.consulta("SELECT valor FROM configuracion WHERE clave=""fini""").Tables(0).Rows(0)(0)
            Dim ds = Conexiones.BBDD.consulta("SELECT * FROM configuracion WHERE clave=""padmin""")
            ds.Tables(0).Rows(0)("valor") = New clsCrypt(clsCrypt.Providers.Rijndael).Encrypt(fini & "secreta", "yhabbazn")
            Conexiones.BBDD.Actualizar(ds)
            Assert.False(Conexiones.BBDD.ErrorMensajes.HayError)

            Assert.True(seg.IsPassword("secreta", False))
            Assert.True(seg.AccesoPermitido())
            Assert.False(seg.IsPassword("otra", False))
            Assert.False(seg.IsPassword("", False))
            Assert.False(seg.AccesoPermitido())
        Finally
            Conexiones.BBDD.Cerrar()
            Conexiones.BBDD = anterior
            File.Delete(f)
        End Try
    End Sub

    ''' <summary>A sent message of type 0 has image index -1 in the sent list; its row is drawn without an icon.</summary>
    <Fact>
    Public Sub ListaDibujada_FilaSinIcono()
        Using lv As New usrListView With {.SmallImageList = New ImageList()}, bmp As New Drawing.Bitmap(200, 20), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            lv.SmallImageList.Images.Add(New Drawing.Bitmap(16, 16))
            lv.Columns.Add("Fecha")
            Dim it As ListViewItem = lv.Items.Add("01/01/2024", -1)
            Dim ev As New DrawListViewSubItemEventArgs(g, New Drawing.Rectangle(0, 0, 100, 20), it, it.SubItems(0), 0, 0, lv.Columns(0), 0)
            lv.GetType().GetMethod("usrListView_DrawSubItem", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lv, {lv, ev})
        End Using
    End Sub
End Class
