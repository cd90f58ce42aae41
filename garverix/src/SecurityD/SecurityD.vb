' Controls entry to the administration area and checks whether any account holds a recent validity
' stamp. The module keeps one clsSecurity instance. SolicitarAcceso reads its flag and opens
' frmPassword only while access is denied. The flag is a Shared field, so every instance,
' including one replaced by reset, shares one value. VerificacionCuenta separately decrypts each
' account's vf field.
Imports garverix.LOG

Namespace SecurityD

Module SecurityD
    Public security As New clsSecurity
    Public Sub reset()
        security = New clsSecurity
        ' Because _IsPassword is Shared, the new instance alone would keep the previous grant.
        ' This call recomputes it with an empty password and logging off.
        security.IsPassword("", False)
    End Sub

    Public Function SolicitarAcceso() As Boolean
        If security.AccesoPermitido = False Then
            Dim passForm As New frmPassword
            ' ShowDialog blocks until the form closes, so the flag read below reflects whatever
            ' state the dialog left.
            passForm.ShowDialog()
            passForm.Dispose()

            Return security.AccesoPermitido
        Else
            Return True
        End If
    End Function

    Public Function VerificacionCuenta() As Boolean
        Dim Cuentas As New Cuentas
        Dim _fvalidez As String()

        Dim _fecha As Date

        Dim crypt = New clsCrypt(clsCrypt.Providers.Rijndael)

        For Each _cuenta As Cuenta In Cuentas
            If _cuenta.Canal = 0 Then
                If _cuenta.DR("usuario").ToString.ToLower <> "demo" Then
                    If _cuenta.DR("vf") IsNot DBNull.Value AndAlso _cuenta.DR("vf") <> "" Then
                        Try
                            ' vf decrypts, keyed by idcuenta followed by usuario, into text split
                            ' on "|". Field 0 must equal the account id and field 1 is read as a
                            ' date. A decrypt, index or date failure lands in the empty Catch, and
                            ' the account is skipped.
                            _fvalidez = crypt.Decrypt(_cuenta.DR("vf"), (_cuenta.DR("idcuenta") & _cuenta.DR("usuario"))).Split("|")
                            If _fvalidez(0) = _cuenta.DR("idcuenta") Then
                                _fecha = _fvalidez(1)
                                ' Age is counted in whole days. A stamp 30 days old returns True;
                                ' one 31 days old blanks vf in the row, and the loop moves on.
                                If DateDiff("d", _fecha, Now) > 30 Then 'validez un mes
                                    _cuenta.DR("vf") = ""
                                Else
                                    crypt = Nothing
                                    Return True
                                End If
                            End If

                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Next
        crypt = Nothing
        Return False
    End Function

End Module

Public Class clsSecurity
    Private Shared _IsPassword As Boolean

    Public Function AccesoPermitido() As Boolean
        Return _IsPassword
    End Function

    'Obtener la contraseña que está cifrada en la BBDD
    Public Function IsPassword(ByVal pass As String, Optional ByVal debug As Boolean = True) As Boolean

        Dim ds As DataSet
        Dim dsP As DataSet

        ds = Conexiones.BBDD.consulta("SELECT valor FROM configuracion WHERE clave=""fini""")
        dsP = Conexiones.BBDD.consulta("SELECT valor FROM configuracion WHERE clave=""padmin""")

        If ds Is Nothing Or dsP Is Nothing Then
            'Producido error al buscar la contraseña
            If debug Then log.newLog(clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Error, "Error buscando password de Admin. Conexion a tabla configuracion")
            _IsPassword = False
            Return False
        End If
        ' Missing fini or padmin rows mean open access only when no accounts exist at all.
        If ds.Tables(0).Rows.Count = 0 Or dsP.Tables(0).Rows.Count = 0 Then
            'No hay datos de seguridad. Registros vacíos
            Dim _Cuentas As New Cuentas
            If _Cuentas.Count = 0 Then
                'No hay cuentas , el acceso es permitido
                If debug Then log.newLog(clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Warning, "Error buscando password de Admin. Permitimos acceso al no hacer cuentas")
                _IsPassword = True
                Return True
            Else
                If debug Then log.newLog(clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Error, "Error buscando password de Admin. Faltas datos pfin y padmin")
                _IsPassword = False
                Return False
            End If
        End If
        If ds.Tables(0).Rows(0).Item("valor") = "" Then
            If debug Then log.newLog(clsLogsEvent.eModoLog.savefile, clsLogsEvent.eTipoLog._Error, "Error buscando password de Admin. Datos de seguridad modificados manualmente")
            _IsPassword = False
            Return False
        End If

        'Tenemos password , pasamos a usarla
        Dim crypt = New clsCrypt(clsCrypt.Providers.Rijndael)
        ' Access needs the fini value followed by the typed password to equal the decrypted padmin
        ' value. For example, fini "ab" with password "cd" passes only if padmin decrypts to
        ' "abcd".
        If ds.Tables(0).Rows(0).Item("valor") & pass <> crypt.Decrypt(dsP.Tables(0).Rows(0).Item("valor"), "yhabbazn") Then
            If debug Then log.newLog(clsLogsEvent.eModoLog.messagebox, clsLogsEvent.eTipoLog._Warning, "Acceso restringido, contraseña incorrecta.")
            _IsPassword = False
            Return False
        End If

        If debug Then log.newLog(clsLogsEvent.eModoLog.messagebox, clsLogsEvent.eTipoLog._Info, "Acceso adminitración.")
        _IsPassword = True
        Return True
    End Function

End Class

End Namespace
