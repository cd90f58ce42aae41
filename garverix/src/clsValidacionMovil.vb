''' <summary>
''' Checks a phone number entered by the user and normalises it to an international form that starts
''' with 00. validandoMovil returns a VMovil whose Fallo is 0 when the number is kept as typed, 1
''' when a prefix was added, and 2 when it is rejected, with mensaje giving the reason. The prefix
''' for numbers that have none comes from the user's prefijointernacional setting.
''' </summary>
Public Class clsValidacionMovil
    Public Structure VMovil
        Public Fallo As Byte
        Public NuevoMovil As String
        Public mensaje As String
        ' Fallo :
        ' 0 -> valor correcto.
        ' 1 -> valor modificado y correcto.
        ' 2 -> fallo valor no correcto.
    End Structure
    Public Function validandoMovil(ByVal numero As String) As VMovil
        Dim resultado As VMovil
        resultado.Fallo = 0
        resultado.NuevoMovil = numero
        If numero = "" Then
            resultado.Fallo = 2
            resultado.mensaje = "No hay número de móvil"
        ElseIf Not IsNumeric(numero) Then
            resultado.Fallo = 2
            resultado.mensaje = "El móvil tiene un formato incorrecto"
        Else
            If numero.Length < 5 Then
                resultado.Fallo = 2
                resultado.mensaje = "Número de móvil incorrecto"
            Else
                ' Numbers already starting with 00 stay as typed; ones starting with 34 get 00 in
                ' front, so 34612345678 becomes 0034612345678; any other gets the
                ' prefijointernacional setting prepended.
                If Mid(numero, 1, 2) = "00" Then
                Else
                    If Mid(numero, 1, 2) = "34" Then
                        resultado.NuevoMovil = "00" & numero
                        resultado.Fallo = 1
                        resultado.mensaje = "Se agrega al número el prefijo 00"
                    Else
                        Dim cfg As clsConfig = New clsConfig
                        resultado.Fallo = 1
                        resultado.mensaje = "Se agrega al número el prefijo " & cfg.read(clsConfig.TipoConfig.usuario, "prefijointernacional")
                        resultado.NuevoMovil = cfg.read(clsConfig.TipoConfig.usuario, "prefijointernacional") & numero
                        cfg = Nothing
                    End If
                End If
            End If
        End If
        ' Applies to the normalised value whichever branch produced it: after 0034 the next digit
        ' must be 6 or 9 and the total length must be 13, so 0034612345678 passes and 003412345
        ' fails. A rejection here overrides Fallo 1.
        If Mid(resultado.NuevoMovil, 1, 4) = "0034" Then
            If Not (Mid(resultado.NuevoMovil, 1, 5) = "00346") And Not (Mid(resultado.NuevoMovil, 1, 5) = "00349") Then
                resultado.Fallo = 2
                resultado.mensaje = "Número de móvil incorrecto."
            ElseIf resultado.NuevoMovil.Length <> 13 Then
                resultado.Fallo = 2
                resultado.mensaje = "Número de móvil incorrecto."
            End If
        End If
        If resultado.Fallo < 2 Then
            ' The 15-character limit is measured on the number as typed, not on the prefixed one.
            If numero.Length > 15 Then
                resultado.Fallo = 2
                resultado.mensaje = "Este número de móvil tiene más caracteres de lo permitido"
            End If
        End If
        Return resultado
    End Function
End Class
