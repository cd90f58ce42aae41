Imports garverix.PDU.Encoder
Imports garverix.PDU.Decoder

' Expected PDUs worked out by hand from GSM 03.40 / 03.38.
Public Class PduTests

    ' 00 SMSC | 11 SUBMIT+VPF rel | 00 MR | 0B 91 4306101122F2 (+34600111222) | 00 PID | 00 DCS | AA VP
    ' | 02 UDL | "hi": 68 | (69&1)<<7 = E8, 69>>1 = 34
    Const HI_INTL As String = "0011000B914306101122F20000AA02E834"

    <Fact>
    Public Sub MakePDU_7bit()
        Dim e As New PDUEncoder
        Assert.Equal(HI_INTL, e.MakePDU("0034600111222", "hi"))
        Assert.Equal(HI_INTL, e.MakePDU("+34600111222", "hi"))
        Assert.Equal("001100038121F30000AA02E834", e.MakePDU("123", "hi"))
        ' 10 septets in 9 octets, crossing the 8-septet boundary
        Assert.Equal("001100038121F30000AA0AE8329BFD4697D9EC37", e.MakePDU("123", "hellohello"))
        ' extension table: € = ESC 65 → 1B | (65&1)<<7 = 9B, 65>>1 = 32
        Assert.Equal("001100038121F30000AA029B32", e.MakePDU("123", "€"))
    End Sub

    <Fact>
    Public Sub MakePDU_UCS2_y_fallos()
        Dim e As New PDUEncoder
        Assert.Equal("001100038121F30008AA0400E10021", e.MakePDU("123", "á!"))
        ' too long for UCS2: accents dropped, sent as 7-bit ("á" → "a" = 61, 71 of them)
        Dim p As String = e.MakePDU("123", New String("á"c, 71))
        Assert.StartsWith("001100038121F30000AA47", p)
        Assert.Equal(New String("a"c, 71), New SMS_SUBMIT(p).decode7bit(New SMS_SUBMIT(p).tp_UD, 71))
        Assert.Equal("", e.MakePDU("123", New String("x"c, 161)))
        Assert.Equal("", e.MakePDU("", "hi"))
    End Sub

    <Fact>
    Public Sub Submit_ida_y_vuelta()
        Dim e As New PDUEncoder
        Dim pdu As String = e.MakePDU("0034600111222", "Hola {mundo} ñ" & vbCrLf & "ok")
        Assert.Equal(SMSBase.SMSType.SMS_SUBMIT, SMSBase.GetSMSType(pdu))
        Dim m As Object = New SMS_SUBMIT(pdu)
        Assert.Equal("0034600111222", m.DesAddressValue)
        Assert.Equal("", m.TP_DP)
        Assert.Equal("Hola {mundo} ñ" & vbCrLf & "ok", m.decode7bit(m.tp_UD, m.TP_UDL))
        Dim u As Object = New SMS_SUBMIT(e.MakePDU("123", "día €"))
        Assert.Equal("día €", u.decode7bit(u.tp_ud, u.tp_udl))
    End Sub

    <Fact>
    Public Sub Deliver_decodificado()
        ' 07 91 4306090909F9 SMSC | 04 DELIVER | 0B 91 4306101122F2 | 00 | 00
        ' | 42305041035140 = 24-03-05 14:30:15 +1h | 0A | "hellohello"
        Dim pdu As String = "07914306090909F9040B914306101122F2000042305041035140" & "0AE8329BFD4697D9EC37"
        Assert.Equal(SMSBase.SMSType.SMS_RECEIVED, SMSBase.GetSMSType(pdu))
        Dim m As Object = New SMS_RECEIVED(pdu)
        Assert.Equal("0034600111222", CType(m, SMS_RECEIVED).Movil)
        Assert.Equal("0034600111222", m.sSrcAddressValue)
        Assert.Equal(New DateTime(2024, 3, 5, 14, 30, 15), CDate(m.TP_SCTS))
        Assert.Equal("hellohello", m.decode7bit(m.tp_UD, m.TP_UDL))
        Assert.Equal(SMSBase.SMSType.DESCONOCIDO, SMSBase.GetSMSType(""))
        Assert.Equal(SMSBase.SMSType.SMS_STATUS_REPORT, SMSBase.GetSMSType("0006"))
    End Sub

    <Fact>
    Public Sub Ems_con_cabecera()
        ' 00 SMSC | 44 DELIVER+UDHI | 06 D0 (alphanumeric, 6 semi-octets) "ABC" = 41 E1 10 | ...
        ' UDL 09 = 7 header septets (6 octets + 1 fill bit) + "hi": D0 = 68<<1, 69
        Dim pdu As String = "004406D041E11000004230504103514009050003010201D069"
        Assert.Equal(SMSBase.SMSType.EMS_RECEIVED, SMSBase.GetSMSType(pdu))
        Dim m As Object = New EMS_RECEIVED(pdu)
        Assert.Equal("ABC", m.sSrcAddressValue)
        Assert.Equal(5, m.tp_udhl)
        ' the caller's own formula: 9 - 48/7 septets
        Assert.Equal("hi", m.decode7bit(m.tp_ud, m.tp_udl - ((8 * (1 + m.tp_udhl)) / 7)))
    End Sub

    <Fact>
    Public Sub WapPush()
        Dim e As New PDUEncoder
        ' 51 SUBMIT+UDHI+VPF | 09 81 06101122F2 | 00 | 04 8-bit | AA | 1D = 29 octets:
        ' UDH 06 05 04 0B84 23F0 | WSP 01 06 01 AE | WBXML 02 05 6A 00, 45 <si>, C6 <indication,
        ' 0C href="http://", 03 "a.b" 00, 01 >, 03 "T" 00, 01 01
        Dim pdu As String = e.MakePDUWapPush("600111222", "T", "a.b")
        Assert.Equal("0051000981" & "06101122F2" & "0004AA1D" & "0605040B8423F0" & "010601AE" &
                     "02056A0045C60C03612E6200010354000101", pdu)
        Assert.Equal(SMSBase.SMSType.EMS_SUBMIT, SMSBase.GetSMSType(pdu))
        Dim m As Object = New EMS_SUBMIT(pdu)
        Assert.Equal("600111222", m.DesAddressValue)
        Assert.Equal(6, m.tp_udhl)
        Assert.Equal(4, m.TP_DCS)
        Assert.Equal(29, m.TP_UDL)
        Assert.Equal("", e.MakePDUWapPush("600111222", New String("t"c, 120), "a.b"))
    End Sub

End Class
