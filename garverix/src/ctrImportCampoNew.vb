''' <summary>
''' Maps one source column of frmImportContactNEW to a contact field. ComboBox1 item i is the
''' field with ECampos value i (automatic import picks item j for field j: 1 móvil, 2 nombre),
''' and the values 3 to 14 are the ids frmImportContactNEW.5 turns into Contactos columns.
''' </summary>
Public Class ctrImportCampoNew

    Public Enum ECampos
        noImportar = 0
        movil = 1
        nombre = 2
        apellidos = 3
        tratamiento = 4
        alias_ = 5
        sexo = 6
        email = 7
        localizacion = 8
        etiquetas = 9
        notas = 10
        cp = 11
        empresa = 12
        operador = 13
        fechanacimiento = 14
    End Enum

    ''' <summary>
    ''' Combo texts in ECampos order, shared with ctrImportCampoLibre.
    ''' </summary>
    Friend Shared ReadOnly NombresCampos As String() = {"No importar", "Móvil", "Nombre", "Apellidos", _
        "Tratamiento", "Alias", "Sexo", "Email", "Localización", "Etiquetas", "Notas", "Código postal", _
        "Empresa", "Operador", "Fecha nacimiento"}

    Public Sub New()
        InitializeComponent()
        ComboBox1.Items.AddRange(NombresCampos)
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

    Public Property Nombre() As String
        Get
            Return lblNombre.Text
        End Get
        Set(ByVal value As String)
            lblNombre.Text = value
        End Set
    End Property

    Public Property Ejemplo() As String
        Get
            Return lblEjemplo.Text
        End Get
        Set(ByVal value As String)
            lblEjemplo.Text = value
        End Set
    End Property
End Class
