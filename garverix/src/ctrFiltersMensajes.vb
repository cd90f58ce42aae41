''' <summary>
''' Filter bar of the message inboxes. The combo order follows TipoFiltro. Choosing "No leídos"
''' or "Todos" filters at once; Móvil, Texto and Fecha wait for "Filtrar" (or Enter).
''' </summary>
Public Class ctrFiltersMensajes

    Public Enum TipoFiltro
        NoLeido = 0
        Movil = 1
        Texto = 2
        Fecha = 3
        All = 4
    End Enum

    Public Event nuevoFiltro(ByVal FiltroTipo As TipoFiltro, ByVal argumentos As String)

    Private _FiltrarPor As TipoFiltro = TipoFiltro.All
    Private _Cambiando As Boolean = False

    Public Sub New()
        InitializeComponent()
        FiltrarPor = TipoFiltro.All
    End Sub

    ''' <summary>
    ''' Setting it from code only shows the choice; nuevoFiltro is raised by user actions.
    ''' </summary>
    Public Property FiltrarPor() As TipoFiltro
        Get
            Return _FiltrarPor
        End Get
        Set(ByVal value As TipoFiltro)
            _FiltrarPor = value
            _Cambiando = True
            cmbTipo.SelectedIndex = CInt(value)
            _Cambiando = False
            MostrarControles()
        End Set
    End Property

    ''' <summary>
    ''' Móvil/Texto: the typed text. Fecha: "ini|fin" as MM/dd/yyyy, the form the callers put
    ''' between # # with a time added. Otherwise "".
    ''' </summary>
    Public ReadOnly Property Argumentos() As String
        Get
            Select Case _FiltrarPor
                Case TipoFiltro.Movil, TipoFiltro.Texto
                    Return txtTexto.Text.Trim
                Case TipoFiltro.Fecha
                    Dim ini As Date = dtpIni.Value.Date, fin As Date = dtpFin.Value.Date
                    If fin < ini Then fin = ini
                    Return ini.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "|" & _
                           fin.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    Private Sub MostrarControles()
        txtTexto.Visible = (_FiltrarPor = TipoFiltro.Movil Or _FiltrarPor = TipoFiltro.Texto)
        dtpIni.Visible = (_FiltrarPor = TipoFiltro.Fecha)
        dtpFin.Visible = dtpIni.Visible
        btnFiltrar.Enabled = txtTexto.Visible Or dtpIni.Visible
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If _Cambiando Or cmbTipo.SelectedIndex < 0 Then Exit Sub
        _FiltrarPor = CType(cmbTipo.SelectedIndex, TipoFiltro)
        MostrarControles()
        If _FiltrarPor = TipoFiltro.NoLeido Or _FiltrarPor = TipoFiltro.All Then
            RaiseEvent nuevoFiltro(_FiltrarPor, Argumentos)
        ElseIf txtTexto.Visible Then
            txtTexto.Focus()
        End If
    End Sub

    Private Sub btnFiltrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFiltrar.Click
        RaiseEvent nuevoFiltro(_FiltrarPor, Argumentos)
    End Sub

    Private Sub txtTexto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTexto.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            RaiseEvent nuevoFiltro(_FiltrarPor, Argumentos)
        End If
    End Sub
End Class
