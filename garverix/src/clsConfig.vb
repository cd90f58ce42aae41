' Reads, writes and deletes string settings under one fixed registry path, choosing per call
' between the machine-wide hive and the current user's hive by TipoConfig. Each method opens the
' key itself and closes it before returning, so no handle is kept between calls. Two further
' methods read and set the http and https values of one domain entry under the current user's
' Internet Settings ZoneMap.
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class clsConfig
    Const STRREGKEY As String = "SOFTWARE\Melbeto\Melbeto Mensajes SMS"
    Enum TipoConfig
        [global] = 0
        usuario = 1
    End Enum


    ''' <summary>
    ''' Returns an empty string when the key does not exist. When the key exists but clave does not,
    ''' GetValue yields Nothing, and so does this function.
    ''' </summary>
    Public Function read(ByVal tipo As TipoConfig, ByVal clave As String) As String
        Dim regclave As RegistryKey = Nothing
        Select Case tipo
            Case TipoConfig.global
                regclave = Registry.LocalMachine.OpenSubKey(STRREGKEY)
            Case TipoConfig.usuario
                regclave = Registry.CurrentUser.OpenSubKey(STRREGKEY)
        End Select
        If regclave Is Nothing Then Return ""
        Dim valor As String = CType(regclave.GetValue(clave), String)
        regclave.Close()
        Return valor

    End Function

    Public Function write(ByVal tipo As TipoConfig, ByVal clave As String, ByVal valor As String) As Boolean
        Dim miclave As RegistryKey = Nothing
        Select Case tipo
            Case TipoConfig.global
                Try
                    ' Opening the machine hive for writing can fail without administrator rights;
                    ' the Catch then leaves miclave Nothing, and the function returns False.
                    miclave = Registry.LocalMachine.OpenSubKey(STRREGKEY, True)
                    If miclave Is Nothing Then
                        ' The key returned by CreateSubKey is closed, and the key is reopened
                        ' with write access.
                        Registry.LocalMachine.CreateSubKey(STRREGKEY).Close()
                        miclave = Registry.LocalMachine.OpenSubKey(STRREGKEY, True)
                    End If
                Catch ex As Exception

                End Try

            Case TipoConfig.usuario
                ' Unlike the global branch there is no Try here, so registry exceptions from the
                ' user hive reach the caller.
                miclave = Registry.CurrentUser.OpenSubKey(STRREGKEY, True)
                If miclave Is Nothing Then
                    Registry.CurrentUser.CreateSubKey(STRREGKEY).Close()
                    miclave = Registry.CurrentUser.OpenSubKey(STRREGKEY, True)
                End If
        End Select
        If miclave Is Nothing Then Return False
        Try
            ' A String argument is stored as a registry string value; any failure here still
            ' closes the key and reports False.
            miclave.SetValue(clave, valor)
            miclave.Close()
            Return True
        Catch
            miclave.Close()
            Return False
        End Try
    End Function

    Public Function remove(ByVal tipo As TipoConfig, ByVal clave As String) As Boolean
        Select Case tipo
            Case TipoConfig.global
                ' Both branches remove the value named clave, as write stores it.
                Using regclave As RegistryKey = Registry.LocalMachine.OpenSubKey(STRREGKEY, True)
                    ' Both the key and the value must exist. A missing key leaves regclave Nothing
                    ' and a missing value makes DeleteValue throw, and either exception reaches
                    ' the caller; otherwise the function returns True.
                    regclave.DeleteValue(clave)
                End Using
            Case TipoConfig.usuario
                Using regclave As RegistryKey = Registry.CurrentUser.OpenSubKey(STRREGKEY, True)
                    regclave.DeleteValue(clave)
                End Using
        End Select
        Return True
    End Function

    Function MelbetoSMSEnSitioConfianza() As Boolean
        Try
            Dim miclave As RegistryKey = Nothing

            miclave = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\EscDomains\mensajessms.example", False)
            ' Both values must equal 2; under late binding the stored numbers are compared with
            ' "2" numerically. A missing key leaves miclave Nothing, and the resulting exception
            ' is caught and turned into False.
            Dim resultado As Boolean = (miclave.GetValue("http") = "2" And miclave.GetValue("https") = "2")
            miclave.Close()
            Return resultado
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function MelbetoSMSActivarEnSitioConfianza() As Boolean
        Try
            Dim miclave As RegistryKey = Nothing

            Dim padre As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings\ZoneMap\EscDomains", True)
            ' CreateSubKey opens the entry if it exists or creates it. The parent can be closed at
            ' once because the child has its own handle.
            miclave = padre.CreateSubKey("mensajessms.example")
            padre.Close()

            ' Passing "2" with the DWord kind stores the number 2, the value that the check above
            ' compares against.
            miclave.SetValue("http", "2", Microsoft.Win32.RegistryValueKind.DWord)
            miclave.SetValue("https", "2", Microsoft.Win32.RegistryValueKind.DWord)
            miclave.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
