''' <summary>
''' Dialog that asks for a piece of text and hands it back through the ChangeTexto event, tagged
''' with the caller's Codigo. Etiqueta, MaxTexto and Texto read and write the label and text box
''' directly, while Codigo and Requerido live in fields. A caller sets these, subscribes to
''' ChangeTexto and shows the form. Accept checks the text, raises the event and closes; Cancel
''' closes without raising anything.
''' </summary>
Public Class frmTexto

    Public Property Etiqueta() As String
        Get
            Etiqueta = lblInfo.Text
        End Get
        Set(ByVal Value As String)
            lblInfo.Text = Value
        End Set
    End Property

    Public Property MaxTexto() As Integer
        Get
            MaxTexto = txtTexto.MaxLength
        End Get
        Set(ByVal Value As Integer)
            txtTexto.MaxLength = Value
        End Set
    End Property

    Public Property Texto() As String
        Get
            Texto = txtTexto.Text
        End Get
        Set(ByVal Value As String)
            txtTexto.Text = Value
        End Set
    End Property

    Private _Codigo As Long
    Public Property Codigo() As Long
        Get
            Codigo = _Codigo
        End Get
        Set(ByVal Value As Long)
            _Codigo = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, so empty text is rejected unless the caller turns this off.
    ''' </summary>
    Private _Requerido As Boolean = True
    Public Property Requerido() As Boolean
        Get
            Requerido = _Requerido
        End Get
        Set(ByVal Value As Boolean)
            _Requerido = Value
        End Set
    End Property

    Public Event ChangeTexto(ByVal codigo As Long, ByVal texto As String)

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' With Requerido set to False and an empty box, the check passes and ChangeTexto is raised
        ' with "".
        If _Requerido And txtTexto.Text.Length = 0 Then
            MsgBox("Debe de agregar un texto.", MsgBoxStyle.Exclamation, ApplicationName())
            Exit Sub
        End If
        ' Handlers run synchronously before Close, so they can still read the form's properties.
        RaiseEvent ChangeTexto(_Codigo, txtTexto.Text)
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub frmTexto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.dms1

        ' The order of these two adds sets the indexes: cancel gets 0 and ok gets 1, which the two
        ' ImageIndex lines rely on.
        ImageList1.Images.Add(My.Resources.button_cancel)
        ImageList1.Images.Add(My.Resources.button_ok)

        btnCancelar.ImageIndex = 0
        btnAceptar.ImageIndex = 1

    End Sub
End Class
