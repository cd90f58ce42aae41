' Stand-in for the SMS gateway platform's multimedia mailbox (hosts.md 1.2 E4, E5):
' /dms/prerequisitos.php answers the mailbox limits and use, /dms/upload.php keeps an uploaded file
' and answers its code (OK:1:<code>, OK:0:<code> when the same file was uploaded before) or E<n>.
Imports System.IO

Namespace Gateway
    Public Module Multimedia
        Private Function Cuenta(ByVal campos As Dictionary(Of String, String)) As DataRow
            Dim c As DataRow = E.Cuenta(If(campos.ContainsKey("u"), campos("u"), ""))
            If c Is Nothing OrElse Not campos.ContainsKey("p") OrElse campos("p") <> c("clave") Then Return Nothing
            Return c
        End Function

        Private Function UsoKB(ByVal usuario As String) As Long
            Dim b As Long = 0
            For Each f As DataRow In E.Filas("Fichero", usuario)
                b += f("bytes")
            Next
            Return Math.Ceiling(b / 1024)
        End Function

        ''' <summary>"maxFileKB|currentMailboxKB|maxMailboxKB", or E1 for a wrong user.</summary>
        Public Function Prerequisitos(ByVal campos As Dictionary(Of String, String)) As String
            Dim c As DataRow = Cuenta(campos)
            If c Is Nothing Then Return "E1"
            Return E.Ajuste("maxficherokb") & "|" & UsoKB(c("usuario")) & "|" & E.Ajuste("maxbuzonkb")
        End Function

        ''' <summary>
        ''' Takes the first file part of a multipart/form-data body. Errors: E1 user, E3 mailbox
        ''' full, E4 file too big, E5 extension not allowed, E9 no file.
        ''' </summary>
        Public Function Subir(ByVal campos As Dictionary(Of String, String), ByVal tipo As String, ByVal cuerpo As Byte()) As String
            Dim c As DataRow = Cuenta(campos)
            If c Is Nothing Then Return "E1"
            Dim i As Integer = If(tipo, "").IndexOf("boundary=")
            If i < 0 Then Return "E9"
            Dim limite As String = "--" & tipo.Substring(i + 9).Trim(""""c)
            ' ISO-8859-1 maps every byte to one char, so offsets in the text are offsets in the body.
            Dim s As String = Tramas.Latin1.GetString(cuerpo)
            Dim ini As Integer = s.IndexOf("filename=""")
            If ini < 0 Then Return "E9"
            Dim nombre As String = s.Substring(ini + 10, s.IndexOf(""""c, ini + 10) - ini - 10)
            nombre = nombre.Substring(nombre.LastIndexOfAny({"/"c, "\"c}) + 1)
            Dim datos As Integer = s.IndexOf(vbCrLf & vbCrLf, ini) + 4
            Dim fin As Integer = s.IndexOf(vbCrLf & limite, datos)
            If nombre = "" Or datos < 4 Or fin < datos Then Return "E9"
            If Array.IndexOf({"BMP", "JPG", "GIF", "JPEG", "WBMP", "MP3", "WAV", "AMR", "MID", "3GP", "AVI", "MPEG", "MPG", "MOV", "JAR", "SYS", "PDF", "TXT", "DOC", "XLS", "PPT"}, Path.GetExtension(nombre).TrimStart("."c).ToUpper) < 0 Then Return "E5"
            Dim contenido(fin - datos - 1) As Byte
            Array.Copy(cuerpo, datos, contenido, 0, contenido.Length)
            If contenido.Length > CLng(E.Ajuste("maxficherokb")) * 1024 Then Return "E4"
            Dim codigo As String = Md5(c("usuario") & vbNullChar & nombre & vbNullChar & Tramas.Latin1.GetString(contenido)).Substring(0, 10)
            If E.Datos.Tables("Fichero").Select("codigo = '" & codigo & "'").Length > 0 Then Return "OK:0:" & codigo
            If UsoKB(c("usuario")) + Math.Ceiling(contenido.Length / 1024) > CLng(E.Ajuste("maxbuzonkb")) Then Return "E3"
            Directory.CreateDirectory(E.Carpeta)
            File.WriteAllBytes(Path.Combine(E.Carpeta, codigo & "_" & nombre), contenido)
            E.Datos.Tables("Fichero").Rows.Add(codigo, c("usuario"), nombre, contenido.Length, Now)
            E.Guardar()
            Return "OK:1:" & codigo
        End Function
    End Module
End Namespace
