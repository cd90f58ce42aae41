''' <summary>
''' MD5 de un texto (bytes ISO-8859-1) en hexadecimal en minusculas.
''' </summary>
Public Class dcmd5
    Public Function DigestStrToHexStr(ByVal texto As String) As String
        Dim sb As New System.Text.StringBuilder
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            For Each b As Byte In md5.ComputeHash(Funciones.Latin1.GetBytes(If(texto, "")))
                sb.Append(b.ToString("x2"))
            Next
        End Using
        Return sb.ToString
    End Function
End Class
