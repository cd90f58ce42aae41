Imports garverix.SMSPremium

''' <summary>
''' Creates a CuentasSMSPremium row, or edits the one whose id is set in idCuenta before the dialog
''' is shown. ChangeCuenta is raised after every save, NewCuentaSMSPremium only after an insert.
''' </summary>
Public Class frmCuentaSMSPremium

    Public Event ChangeCuenta()
    Public Event NewCuentaSMSPremium(ByVal id As Long)

    Private _idCuenta As Long = 0

    Public Property idCuenta() As Long
        Get
            Return _idCuenta
        End Get
        Set(ByVal value As Long)
            _idCuenta = value
        End Set
    End Property

    Private Sub frmCuentaSMSPremium_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _idCuenta <= 0 Then Exit Sub
        Dim cta As New CuentaSMSPremium(_idCuenta)
        If cta.DR Is Nothing OrElse cta.DR.RowState = DataRowState.Detached Then Exit Sub
        With cta.DR
            txtDescripcion.Text = .Item("Descripcion") & ""
            txtCuenta.Text = .Item("Cuenta") & ""
            ' Same provider and key as SMSPremium.RecibirMensajes uses to read it back.
            Try
                Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
                txtPassword.Text = crypt.Decrypt(.Item("Contraseña"), "CLAVE_CIFRADO")
            Catch ex As Exception
            End Try
            txtPalabra.Text = .Item("Palabra") & ""
            If IsNumeric(.Item("Refresco")) AndAlso .Item("Refresco") >= 1 Then npRefresco.Value = Math.Min(CLng(.Item("Refresco")), CLng(npRefresco.Maximum))
            ' A null Activo counts as active, as garverix.loadCuentas reads it.
            chkActivo.Checked = .Item("Activo") Is DBNull.Value OrElse CBool(.Item("Activo"))
            chkAsyncTag.Checked = Not .Item("AsyncTag") Is DBNull.Value AndAlso CBool(.Item("AsyncTag"))
        End With
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If txtDescripcion.Text.Trim = "" Or txtCuenta.Text.Trim = "" Or txtPassword.Text = "" Or txtPalabra.Text.Trim = "" Then
            MsgBox("Debe indicar la descripción, la cuenta, la contraseña y la palabra clave.", MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If
        Dim cta As New CuentaSMSPremium(_idCuenta)
        If cta.DR Is Nothing Then
            MsgBox("No se ha podido acceder a la cuenta.", MsgBoxStyle.Critical, ApplicationName)
            Exit Sub
        End If
        Dim nueva As Boolean = (cta.DR.RowState = DataRowState.Detached)
        Dim crypt As New clsCrypt(clsCrypt.Providers.Rijndael)
        With cta.DR
            .Item("Descripcion") = txtDescripcion.Text.Trim
            .Item("Cuenta") = txtCuenta.Text.Trim
            .Item("Contraseña") = crypt.Encrypt(txtPassword.Text, "CLAVE_CIFRADO")
            .Item("Palabra") = txtPalabra.Text.Trim
            .Item("Refresco") = CLng(npRefresco.Value)
            .Item("Activo") = chkActivo.Checked
            .Item("AsyncTag") = chkAsyncTag.Checked
            If nueva Then .Item("LastMensaje") = 0
        End With
        Dim res As Conexiones.MessageDB = cta.update()
        If res.HayError Then
            MsgBox("No se ha podido guardar la cuenta." & vbCrLf & res.mensaje, MsgBoxStyle.Exclamation, ApplicationName)
            Exit Sub
        End If
        If nueva Then
            _idCuenta = DirectCast(cta.DR.Table.DataSet, dataset2).DB.LastInsertId
            RaiseEvent NewCuentaSMSPremium(_idCuenta)
        End If
        RaiseEvent ChangeCuenta()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
