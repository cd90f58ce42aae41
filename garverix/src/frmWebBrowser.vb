''' <summary>
''' Shows one of the account's pages on the platform. The pages live on the account's own host
''' (Cuentas.Host, scheme included) or, when it has none, on the gateway host, under the same
''' /AP/admin.AdminTelapp entry point the program already uses there.
''' </summary>
Public Class frmWebBrowser

    Public Enum SitiosMelbeto
        saldo
        datos
        listas
        mensajesenviados
    End Enum

    Public Sub cargar(ByVal cuenta As Cuenta, ByVal sitio As SitiosMelbeto)
        Dim host As String = ""
        Try
            host = Trim(cuenta.DR("Host"))
        Catch
        End Try
        If host = "" Then host = "https://www.sms-gateway.example"

        Dim accion As String = ""
        Select Case sitio
            Case SitiosMelbeto.saldo
                accion = "DMsaldo" : Me.Text = "Saldo de la cuenta"
            Case SitiosMelbeto.datos
                accion = "DMdatos" : Me.Text = "Datos de la cuenta"
            Case SitiosMelbeto.listas
                accion = "DMlistas" : Me.Text = "Listas WEB"
            Case SitiosMelbeto.mensajesenviados
                accion = "DMmensajesenviados" : Me.Text = "Estado de entrega de los mensajes enviados"
        End Select
        Me.Text = Me.Text & " - " & cuenta.DR("NombreDeCuenta")
        WebBrowser1.Navigate(host & "/AP/admin.AdminTelapp?action=" & accion & "&username=" & Uri.EscapeDataString(cuenta.DR("usuario") & ""))
    End Sub
End Class
