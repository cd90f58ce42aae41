''' <summary>
''' A fixed value (Dato) for one contact field, put into every imported row. ECampos repeats
''' ctrImportCampoNew.ECampos value for value: frmImportContactNEW matches the two by CStr.
''' </summary>
Public Class ctrImportCampoLibre

    Public Enum ECampos
        noImportar = ctrImportCampoNew.ECampos.noImportar
        movil = ctrImportCampoNew.ECampos.movil
        nombre = ctrImportCampoNew.ECampos.nombre
        apellidos = ctrImportCampoNew.ECampos.apellidos
        tratamiento = ctrImportCampoNew.ECampos.tratamiento
        alias_ = ctrImportCampoNew.ECampos.alias_
        sexo = ctrImportCampoNew.ECampos.sexo
        email = ctrImportCampoNew.ECampos.email
        localizacion = ctrImportCampoNew.ECampos.localizacion
        etiquetas = ctrImportCampoNew.ECampos.etiquetas
        notas = ctrImportCampoNew.ECampos.notas
        cp = ctrImportCampoNew.ECampos.cp
        empresa = ctrImportCampoNew.ECampos.empresa
        operador = ctrImportCampoNew.ECampos.operador
        fechanacimiento = ctrImportCampoNew.ECampos.fechanacimiento
    End Enum

    Public Sub New()
        InitializeComponent()
        ComboBox1.Items.AddRange(ctrImportCampoNew.NombresCampos)
        ComboBox1.SelectedIndex = 0
    End Sub

    Public Property Campo() As ECampos
        Get
            Return CType(Math.Max(ComboBox1.SelectedIndex, 0), ECampos)
        End Get
        Set(ByVal value As ECampos)
            ComboBox1.SelectedIndex = CInt(value)
        End Set
    End Property

    Public Property Dato() As String
        Get
            Return TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Enabled = (ComboBox1.SelectedIndex > 0)
    End Sub
End Class
