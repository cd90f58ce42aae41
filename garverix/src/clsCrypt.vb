Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Symmetric string encryption. The key text is turned into the cipher key (SHA-256) and IV
''' (MD5), so the same key text always gives the same result. CFB with 8-bit feedback keeps the
''' length of the text, so the Base64 result of "fini" plus a 25-character admin password still
''' fits Configuracion.Valor (text(50)). Text that is not Base64 throws (callers catch it); a
''' wrong key gives other text, which the callers' checks refuse. An empty value stays empty, as
''' an empty password is stored unencrypted.
''' </summary>
Public Class clsCrypt
    Public Enum Providers
        Rijndael
    End Enum

    Private _provider As Providers

    Public Sub New(ByVal provider As Providers)
        _provider = provider
    End Sub

    Private Function Algoritmo(ByVal key As String) As SymmetricAlgorithm
        Dim alg As SymmetricAlgorithm = New RijndaelManaged
        alg.Mode = CipherMode.CFB
        alg.FeedbackSize = 8
        alg.Padding = PaddingMode.None
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(key)
        alg.Key = SHA256.Create().ComputeHash(bytes)
        alg.IV = MD5.Create().ComputeHash(bytes)
        Return alg
    End Function

    Public Function Encrypt(ByVal text As String, ByVal key As String) As String
        Dim datos As Byte() = Encoding.UTF8.GetBytes(text)
        Using alg As SymmetricAlgorithm = Algoritmo(key), t As ICryptoTransform = alg.CreateEncryptor()
            Return Convert.ToBase64String(t.TransformFinalBlock(datos, 0, datos.Length))
        End Using
    End Function

    Public Function Decrypt(ByVal text As String, ByVal key As String) As String
        If text = "" Then Return ""
        Dim datos As Byte() = Convert.FromBase64String(text)
        Using alg As SymmetricAlgorithm = Algoritmo(key), t As ICryptoTransform = alg.CreateDecryptor()
            Return Encoding.UTF8.GetString(t.TransformFinalBlock(datos, 0, datos.Length))
        End Using
    End Function
End Class
