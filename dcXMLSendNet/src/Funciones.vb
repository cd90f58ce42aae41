''' <summary>
''' Conversiones de texto usadas al construir y leer las tramas. La plataforma trabaja en ISO-8859-1.
''' </summary>
Public Module Funciones
    Friend ReadOnly Latin1 As System.Text.Encoding = System.Text.Encoding.GetEncoding("ISO-8859-1")

    ''' <summary>
    ''' Deja el texto dentro del juego ISO-8859-1 (lo que no cabe pasa a "?"); Nothing da "".
    ''' </summary>
    Public Function msStringToIA5(ByVal texto As String) As String
        Return Latin1.GetString(Latin1.GetBytes(If(texto, "")))
    End Function

    ''' <summary>
    ''' Dos digitos hexadecimales (mayusculas) por caracter ISO-8859-1: "AB" da "4142".
    ''' </summary>
    Public Function StringToHex(ByVal texto As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each b As Byte In Latin1.GetBytes(If(texto, ""))
            sb.Append(b.ToString("X2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Inversa de StringToHex. Nothing o DBNull dan "".
    ''' </summary>
    Public Function HexToString(ByVal hexa As Object) As String
        If hexa Is Nothing OrElse IsDBNull(hexa) Then Return ""
        Dim h As String = CStr(hexa).Trim
        Dim bytes(h.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(h.Substring(i * 2, 2), 16)
        Next
        Return Latin1.GetString(bytes)
    End Function

    Public Function Base64Encode(ByVal texto As String) As String
        Return Convert.ToBase64String(Latin1.GetBytes(If(texto, "")))
    End Function
End Module
