' Part of the fake phone (stand-in for a mobile phone on a serial port): its own small SMS PDU
' routines (GSM 03.40 PDUs, GSM 03.38 7-bit alphabet, WAP Push Service Indication), written apart
' from the program's garverix.PDU codec so that each checks the other.
Imports System.Globalization
Imports System.Text

Namespace Phone

    Public Module Gsm

        ''' <summary>GSM 03.38 default alphabet by septet value; 27 is the escape to Extension.</summary>
        Public ReadOnly Alfabeto As String = "@£$¥èéùìòÇ" & vbLf & "Øø" & vbCr & "ÅåΔ_ΦΓΛΩΠΨΣΘΞ" & ChrW(27) & "ÆæßÉ" &
            " !""#¤%&'()*+,-./0123456789:;<=>?¡ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÑÜ§¿abcdefghijklmnopqrstuvwxyzäöñüà"
        Private ReadOnly ExtCaracteres As String = ChrW(12) & "^{}\[~]|€"
        Private ReadOnly ExtCodigos As Integer() = {&HA, &H14, &H28, &H29, &H2F, &H3C, &H3D, &H3E, &H40, &H65}

        ''' <summary>Characters outside the alphabet become "?".</summary>
        Public Function Septetos(texto As String) As List(Of Integer)
            Dim r As New List(Of Integer)
            For Each c As Char In texto
                Dim i As Integer = Alfabeto.IndexOf(c)
                Dim e As Integer = ExtCaracteres.IndexOf(c)
                If i >= 0 AndAlso i <> 27 Then
                    r.Add(i)
                ElseIf e >= 0 Then
                    r.Add(27) : r.Add(ExtCodigos(e))
                Else
                    r.Add(63)
                End If
            Next
            Return r
        End Function

        Public Function Texto(septetos As IList(Of Integer)) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            While i < septetos.Count
                If septetos(i) = 27 AndAlso i + 1 < septetos.Count Then
                    i += 1
                    Dim e As Integer = Array.IndexOf(ExtCodigos, septetos(i))
                    sb.Append(If(e >= 0, ExtCaracteres(e), " "c))
                Else
                    sb.Append(Alfabeto(septetos(i)))
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function

        Public Function Empaquetar(septetos As IList(Of Integer)) As Byte()
            Dim r((septetos.Count * 7 + 7) \ 8 - 1) As Byte
            For i As Integer = 0 To septetos.Count - 1
                Dim bit As Integer = i * 7
                Dim v As Integer = septetos(i) << (bit Mod 8)
                r(bit \ 8) = r(bit \ 8) Or CByte(v And &HFF)
                If v > &HFF Then r(bit \ 8 + 1) = r(bit \ 8 + 1) Or CByte(v >> 8)
            Next
            Return r
        End Function

        Public Function Desempaquetar(b As Byte(), inicio As Integer, cuantos As Integer) As List(Of Integer)
            Dim r As New List(Of Integer)
            For i As Integer = 0 To cuantos - 1
                Dim bit As Integer = i * 7, p As Integer = inicio + bit \ 8
                Dim v As Integer = b(p) >> (bit Mod 8)
                If bit Mod 8 > 1 Then v = v Or (CInt(b(p + 1)) << (8 - bit Mod 8))
                r.Add(v And &H7F)
            Next
            Return r
        End Function

        ''' <summary>Decimal digits as swapped nibbles, padded with F. Example: "34600" gives 43 06 F0.</summary>
        Public Function Semioctetos(digitos As String) As Byte()
            If digitos.Length Mod 2 = 1 Then digitos &= "F"
            Dim r(digitos.Length \ 2 - 1) As Byte
            For i As Integer = 0 To r.Length - 1
                r(i) = Convert.ToByte(digitos(2 * i + 1) & digitos(2 * i), 16)
            Next
            Return r
        End Function

        Public Function Digitos(b As Byte(), inicio As Integer, cuantos As Integer) As String
            Dim sb As New StringBuilder
            For i As Integer = 0 To cuantos - 1
                Dim v As Integer = b(inicio + i \ 2)
                sb.Append("0123456789*#abc"((If(i Mod 2 = 0, v And &HF, v >> 4)) Mod 15))
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Address field: digit count, type (91 international, 81 unknown), digits.</summary>
        Private Function Direccion(numero As String) As Byte()
            Dim d As String = numero.TrimStart("+"c)
            Return New Byte() {CByte(d.Length), If(numero.StartsWith("+"), &H91, &H81)}.Concat(Semioctetos(d)).ToArray()
        End Function

        Public Function Hex(b As IEnumerable(Of Byte)) As String
            Return String.Concat(b.Select(Function(x) x.ToString("X2")))
        End Function

        Public Function Octetos(hex As String) As Byte()
            Return Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(2 * i, 2), 16)).ToArray()
        End Function

        ''' <summary>TPDU octets of a PDU whose first octet is the SMSC field length.</summary>
        Public Function LargoTpdu(pdu As String) As Integer
            Return pdu.Length \ 2 - 1 - Convert.ToInt32(pdu.Substring(0, 2), 16)
        End Function

        ''' <summary>
        ''' SMS-DELIVER with the SMS centre in front, as a phone stores a received message: GSM
        ''' 7-bit text (DCS 00) with the time stamp of fecha and its time zone in quarter hours.
        ''' </summary>
        Public Function Deliver(smsc As String, de As String, mensaje As String, fecha As DateTimeOffset) As String
            Dim s As List(Of Integer) = Septetos(mensaje)
            Dim centro As Byte() = Direccion(smsc).Skip(1).ToArray()
            Dim zona As Integer = CInt(fecha.Offset.TotalMinutes / 15)
            Dim marca As Byte() = Semioctetos(fecha.ToString("yyMMddHHmmss", CultureInfo.InvariantCulture) & Math.Abs(zona).ToString("00"))
            If zona < 0 Then marca(6) = marca(6) Or CByte(8)
            Dim pdu As New List(Of Byte) From {CByte(centro.Length)}
            pdu.AddRange(centro)
            pdu.Add(&H4)
            pdu.AddRange(Direccion(de))
            pdu.AddRange({0, 0})
            pdu.AddRange(marca)
            pdu.Add(CByte(s.Count))
            pdu.AddRange(Empaquetar(s))
            Return Hex(pdu)
        End Function

        ''' <summary>
        ''' Reads an SMS-SUBMIT TPDU. Returns {"SMS-SUBMIT", to, text} for a text message (GSM 7-bit
        ''' or UCS2; 8-bit data as hex), or {"WAP-PUSH", to, href, title} for a WAP Push SI sent to
        ''' port 2948. Throws on anything else or a malformed PDU.
        ''' </summary>
        Public Function DecodificarSubmit(t As Byte()) As String()
            Dim fo As Integer = t(0)
            If (fo And 3) <> 1 Then Throw New FormatException("No es un SMS-SUBMIT.")
            Dim n As Integer = t(2)
            Dim destino As String = If((t(3) And &H70) = &H10, "+", "") & Digitos(t, 4, n)
            Dim p As Integer = 4 + (n + 1) \ 2
            Dim dcs As Integer = t(p + 1)
            p += 2 + {0, 7, 1, 7}((fo >> 3) And 3)
            Dim udl As Integer = t(p)
            p += 1
            Dim cabecera As Integer = If((fo And &H40) <> 0, t(p) + 1, 0)
            Dim puerto As Integer = -1
            Dim i As Integer = p + 1
            While i < p + cabecera
                If t(i) = 5 Then puerto = t(i + 2) * 256 + t(i + 3)
                i += 2 + t(i + 1)
            End While
            Select Case If((dcs And &HF0) = &HF0, (dcs >> 2) And 1, (dcs >> 2) And 3)
                Case 0
                    Dim s As List(Of Integer) = Desempaquetar(t, p, udl)
                    Return {"SMS-SUBMIT", destino, Texto(s.Skip((cabecera * 8 + 6) \ 7).ToList())}
                Case 2
                    Return {"SMS-SUBMIT", destino, Encoding.BigEndianUnicode.GetString(t, p + cabecera, udl - cabecera)}
                Case Else
                    If t.Length < p + udl Then Throw New FormatException("Faltan datos.")
                    If puerto = &HB84 Then Return {"WAP-PUSH", destino}.Concat(ServiceIndication(t, p + cabecera, p + udl)).ToArray()
                    Return {"SMS-SUBMIT", destino, Hex(t.Skip(p + cabecera).Take(udl - cabecera))}
            End Select
        End Function

        ''' <summary>WSP uintvar / WBXML mb_u_int32: 7 bits per octet, high bit set on all but the last.</summary>
        Private Function Uintvar(b As Byte(), ByRef p As Integer) As Integer
            Dim v As Integer = 0
            Do
                v = (v << 7) Or (b(p) And &H7F)
                p += 1
            Loop While (b(p - 1) And &H80) <> 0
            Return v
        End Function

        ''' <summary>
        ''' WSP Push (TID, type 06, headers) carrying a WBXML Service Indication (public id 05).
        ''' Returns {href, title}: the href attribute of indication, with the SI attribute-start
        ''' and value tokens expanded, and the text content.
        ''' </summary>
        Private Function ServiceIndication(b As Byte(), p As Integer, fin As Integer) As String()
            If b(p + 1) <> 6 Then Throw New FormatException("No es un WSP Push.")
            p += 2
            Dim cabeceras As Integer = Uintvar(b, p)
            p += cabeceras + 1
            Dim publico As Integer = Uintvar(b, p)
            If publico = 0 Then Uintvar(b, p)
            If publico <> 5 Then Throw New FormatException("No es un Service Indication.")
            Uintvar(b, p)
            Dim largoTabla As Integer = Uintvar(b, p)
            Dim tabla As Integer = p
            p += largoTabla
            Dim href As String = "", titulo As String = ""
            Dim enAtributos As Boolean = False, enHref As Boolean = False
            While p < fin
                Dim tok As Integer = b(p)
                p += 1
                Select Case tok
                    Case 0
                        p += 1
                    Case 1
                        enAtributos = False : enHref = False
                    Case 3, &H83
                        Dim ini As Integer = If(tok = 3, p, tabla + Uintvar(b, p))
                        Dim cero As Integer = Array.IndexOf(b, CByte(0), ini)
                        Dim s As String = Encoding.UTF8.GetString(b, ini, cero - ini)
                        If tok = 3 Then p = cero + 1
                        If enHref Then
                            href &= s
                        ElseIf Not enAtributos Then
                            titulo &= s
                        End If
                    Case &HC3
                        Dim largo As Integer = Uintvar(b, p)
                        p += largo
                    Case Else
                        If Not enAtributos Then
                            enAtributos = (tok And &H80) <> 0
                        ElseIf tok < &H80 Then
                            enHref = tok >= &HB AndAlso tok <= &HF
                            If enHref Then href &= {"", "http://", "http://www.", "https://", "https://www."}(tok - &HB)
                        ElseIf enHref AndAlso tok >= &H85 AndAlso tok <= &H88 Then
                            href &= {".com/", ".edu/", ".net/", ".org/"}(tok - &H85)
                        End If
                End Select
            End While
            Return {href, titulo}
        End Function

    End Module

End Namespace
