''' <summary>
''' Creates a group (ListaContactos row), or edits the one whose id is set in IdLista before the
''' dialog is shown. ChangeLista is raised after every save, NewLista only after an insert.
''' </summary>
Public Class frmLista

    Public Event ChangeLista()
    Public Event NewLista(ByVal id As Long)

    Private _IdLista As Long = 0

    Public Property IdLista() As Long
        Get
            Return _IdLista
        End Get
        Set(ByVal value As Long)
            _IdLista = value
        End Set
    End Property

    Private Sub frmLista_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _IdLista > 0 Then
            Dim l As New Lista(_IdLista)
            If l.DR Is Nothing Then Exit Sub
            Me.Text = "Editar Grupo"
            txtNombre.Text = CStr(l.DR("Nombre"))
            txtDescripcion.Text = IIf(l.DR("Descripcion") Is DBNull.Value, "", l.DR("Descripcion"))
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If txtNombre.Text.Trim = "" Then
            MsgBox("El nombre del grupo no puede estar vacío.", MsgBoxStyle.Exclamation, ApplicationName)
            txtNombre.Focus()
            Exit Sub
        End If
        Dim l As New Lista(_IdLista)
        If l.DR Is Nothing Then
            MsgBox("No se ha podido acceder al grupo.", MsgBoxStyle.Critical, ApplicationName)
            Exit Sub
        End If
        Dim nueva As Boolean = (l.DR.RowState = DataRowState.Detached)
        l.DR("Nombre") = txtNombre.Text.Trim
        l.DR("Descripcion") = txtDescripcion.Text.Trim
        Dim res As Conexiones.MessageDB = l.update()
        If res.HayError Then
            ' Names are unique (index IDXNombre), so a repeated name fails here.
            MsgBox("No se ha podido guardar el grupo." & vbCrLf & res.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If
        RaiseEvent ChangeLista()
        If nueva Then RaiseEvent NewLista(CLng(l.DR("IdListaContactos")))
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
