Imports System.Text

Namespace PDU.Encoder

    ''' <summary>
    ''' Builds SMS-SUBMIT PDUs in hex for AT+CMGS in PDU mode. The PDU starts with "00" (no SMSC,
    ''' the phone uses its own), so AT+CMGS gets the hex length / 2 - 1.
    ''' </summary>
    Public Class PDUEncoder

        ' GSM 03.38 default alphabet, index = septet value (27 is the escape to the extension table).
        Friend Shared ReadOnly GSM As String = "@£$¥èéùìòÇ" & vbLf & "Øø" & vbCr & "ÅåΔ_ΦΓΛΩΠΨΣΘΞ" & ChrW(27) &
            "ÆæßÉ !""#¤%&'()*+,-./0123456789:;<=>?¡ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÑÜ§¿abcdefghijklmnopqrstuvwxyzäöñüà"
        ' Extension table: GSM_EXT_CHARS(i) is sent as ESC + GSM_EXT_CODES(i).
        Friend Shared ReadOnly GSM_EXT_CHARS As String = ChrW(12) & "^{}\[~]|€"
        Friend Shared ReadOnly GSM_EXT_CODES As Byte() = {&HA, &H14, &H28, &H29, &H2F, &H3C, &H3D, &H3E, &H40, &H65}

        ''' <summary>
        ''' Text SMS: GSM 7-bit when every character is in the GSM alphabet, else UCS2 if it fits in
        ''' 70 characters, else 7-bit with accents dropped and unknown characters as "?".
        ''' Returns "" when the number is empty or the text does not fit one SMS.
        ''' </summary>
        Public Function MakePDU(ByVal movil As String, ByVal mensaje As String) As String
            Try
                If mensaje Is Nothing Then mensaje = ""
                Dim septetos As List(Of Byte) = ToGSM(mensaje, False)
                Dim dcs As Integer = 0, udl As Integer, ud As Byte()
                If septetos Is Nothing AndAlso mensaje.Length <= 70 Then
                    dcs = 8
                    ud = Encoding.BigEndianUnicode.GetBytes(mensaje)
                    udl = ud.Length
                Else
                    If septetos Is Nothing Then septetos = ToGSM(mensaje, True)
                    If septetos.Count > 160 Then Return ""
                    ud = Pack7(septetos)
                    udl = septetos.Count
                End If
                Dim dir As String = Direccion(movil)
                If dir = "" Then Return ""
                ' SMS-SUBMIT, relative validity period (AA = 4 days), MR 0, PID 0.
                Return "001100" & dir & "00" & dcs.ToString("X2") & "AA" & udl.ToString("X2") & ToHex(ud)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' WAP push Service Indication in one 8-bit SMS: UDH with ports 9200 → 2948, a WSP push
        ''' (content type application/vnd.wap.sic) and the SI in WBXML with href and title.
        ''' The url normally arrives without "http://"; the href token adds it back.
        ''' </summary>
        Public Function MakePDUWapPush(ByVal numero As String, ByVal titulo As String, ByVal url As String) As String
            Try
                Dim ud As New List(Of Byte)
                ud.AddRange(New Byte() {6, 5, 4, &HB, &H84, &H23, &HF0})     ' UDH: 16-bit ports 2948 / 9200
                ud.AddRange(New Byte() {1, 6, 1, &HAE})                       ' WSP: TID, Push, headers len, SIC
                ud.AddRange(New Byte() {2, 5, &H6A, 0, &H45, &HC6})           ' WBXML 1.2, SI 1.0, UTF-8, <si><indication
                If url.ToLower.StartsWith("https://") Then
                    ud.Add(&HE) : url = url.Substring(8)                      ' href="https://
                ElseIf url.ToLower.StartsWith("http://") Then
                    ud.Add(&HC) : url = url.Substring(7)                      ' href="http://
                Else
                    ud.Add(&HC)
                End If
                ud.Add(3) : ud.AddRange(Encoding.UTF8.GetBytes(url)) : ud.Add(0)
                ud.Add(1)                                                     ' end of attributes
                ud.Add(3) : ud.AddRange(Encoding.UTF8.GetBytes(titulo)) : ud.Add(0)
                ud.AddRange(New Byte() {1, 1})                                ' </indication></si>
                If ud.Count > 140 Then Return ""
                Dim dir As String = Direccion(numero)
                If dir = "" Then Return ""
                ' SMS-SUBMIT with UDHI, relative validity, DCS 04 (8-bit data).
                Return "005100" & dir & "0004AA" & ud.Count.ToString("X2") & ToHex(ud.ToArray)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Destination address: "0034600111222" or "+34600111222" → international (91) 34600111222;
        ''' anything else → unknown/national (81). Example: "123" gives "038121F3".
        ''' </summary>
        Private Function Direccion(ByVal movil As String) As String
            If movil Is Nothing Then Return ""
            movil = movil.Trim
            Dim tipo As String = "81"
            If movil.StartsWith("+") Then
                tipo = "91" : movil = movil.Substring(1)
            ElseIf movil.StartsWith("00") Then
                tipo = "91" : movil = movil.Substring(2)
            End If
            Dim digitos As New StringBuilder
            For Each c As Char In movil
                If Char.IsDigit(c) Then digitos.Append(c)
            Next
            If digitos.Length = 0 Then Return ""
            Dim d As String = digitos.ToString
            Dim r As String = d.Length.ToString("X2") & tipo
            If d.Length Mod 2 = 1 Then d &= "F"
            For i As Integer = 0 To d.Length - 1 Step 2
                r &= d(i + 1) & d(i)
            Next
            Return r
        End Function

        ''' <summary>
        ''' Text to GSM septets (extension characters as ESC + code). Returns Nothing if a character
        ''' has no GSM code, unless perdida: then accents are dropped and the rest becomes "?".
        ''' </summary>
        Private Function ToGSM(ByVal texto As String, ByVal perdida As Boolean) As List(Of Byte)
            Dim r As New List(Of Byte)
            For Each c As Char In texto
                Dim i As Integer = If(c = ChrW(27), -1, GSM.IndexOf(c))
                Dim e As Integer = GSM_EXT_CHARS.IndexOf(c)
                If i < 0 AndAlso e < 0 AndAlso perdida Then
                    Dim b As String = c.ToString.Normalize(NormalizationForm.FormD)
                    i = If(b.Length > 0 AndAlso AscW(b(0)) < 128, GSM.IndexOf(b(0)), -1)
                    If i < 0 Then i = GSM.IndexOf("?"c)
                End If
                If i >= 0 Then
                    r.Add(CByte(i))
                ElseIf e >= 0 Then
                    r.Add(27) : r.Add(GSM_EXT_CODES(e))
                Else
                    Return Nothing
                End If
            Next
            Return r
        End Function

        ''' <summary>Packs septets into octets, least significant bits first ("hi" → E8 34).</summary>
        Friend Shared Function Pack7(ByVal septetos As List(Of Byte)) As Byte()
            Dim r As New List(Of Byte)
            Dim acc As Integer = 0, bits As Integer = 0
            For Each s As Byte In septetos
                acc = acc Or (CInt(s) << bits)
                bits += 7
                While bits >= 8
                    r.Add(CByte(acc And &HFF))
                    acc >>= 8
                    bits -= 8
                End While
            Next
            If bits > 0 Then r.Add(CByte(acc And &HFF))
            Return r.ToArray
        End Function

        Private Shared Function ToHex(ByVal b As Byte()) As String
            Return BitConverter.ToString(b).Replace("-", "")
        End Function

    End Class

End Namespace
