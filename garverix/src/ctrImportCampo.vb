''' <summary>
''' One contact field of the legacy import (frmImportContact): left unassigned, filled from a
''' source column (ComboBox2 holds the column number or name) or given a fixed text (ComboBox3,
''' a free text cut to TamannoPermitidos, or one of LibresPermitidos when that list is set).
''' ComboBox1 follows the order of ETipoImportacion.
''' </summary>
Public Class ctrImportCampo

    Public Enum ETipoImportacion
        NoAsgnado = 0
        Importar = 1
        TextoFijo = 2
    End Enum

    Private _NombreColumna As String = ""
    Private _Tamanno As Integer = 50
    Private _Columnas As String()
    Private _Libres As String()

    Public Sub New()
        InitializeComponent()
        ComboBox1.SelectedIndex = 0
    End Sub

    Public Property Nombre() As String
        Get
            Return lblNombre.Text
        End Get
        Set(ByVal value As String)
            lblNombre.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Name of the Contactos column this control fills.
    ''' </summary>
    Public Property NombreColumna() As String
        Get
            Return _NombreColumna
        End Get
        Set(ByVal value As String)
            _NombreColumna = value
        End Set
    End Property

    Public Property TamannoPermitidos() As Integer
        Get
            Return _Tamanno
        End Get
        Set(ByVal value As Integer)
            _Tamanno = value
            ComboBox3.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Source columns offered in ComboBox2. Nothing leaves it empty.
    ''' </summary>
    Public Property ColumnasPermitidos() As String()
        Get
            Return _Columnas
        End Get
        Set(ByVal value As String())
            _Columnas = value
            ComboBox2.Items.Clear()
            If value IsNot Nothing Then
                ComboBox2.Items.AddRange(value)
                If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' When set, the fixed text must be one of these values; Nothing allows any text.
    ''' </summary>
    Public Property LibresPermitidos() As String()
        Get
            Return _Libres
        End Get
        Set(ByVal value As String())
            _Libres = value
            ComboBox3.Items.Clear()
            If value Is Nothing Then
                ComboBox3.DropDownStyle = ComboBoxStyle.DropDown
            Else
                ComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
                ComboBox3.Items.AddRange(value)
                If ComboBox3.Items.Count > 0 Then ComboBox3.SelectedIndex = 0
            End If
        End Set
    End Property

    Public Property TipoImportacion() As ETipoImportacion
        Get
            Return CType(Math.Max(ComboBox1.SelectedIndex, 0), ETipoImportacion)
        End Get
        Set(ByVal value As ETipoImportacion)
            ComboBox1.SelectedIndex = CInt(value)
        End Set
    End Property

    Public ReadOnly Property TextoFijo() As String
        Get
            Return ComboBox3.Text
        End Get
    End Property

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox2.Visible = (TipoImportacion = ETipoImportacion.Importar)
        ComboBox3.Visible = (TipoImportacion = ETipoImportacion.TextoFijo)
    End Sub
End Class
