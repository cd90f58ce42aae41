Imports System.Text
Imports garverix.PDU.Encoder

Namespace PDU.Decoder

    ''' <summary>
    ''' Common part of a PDU read from the phone (+CMGL / +CMGR, SMSC field included). The
    ''' constructors never throw: a truncated PDU leaves the remaining fields empty.
    ''' </summary>
    Public Class SMSBase

        Public Enum SMSType
            SMS_RECEIVED
            EMS_RECEIVED
            SMS_SUBMIT
            EMS_SUBMIT
            SMS_STATUS_REPORT
            DESCONOCIDO
        End Enum

        Public TP_PID As Integer
        Public TP_DCS As Integer
        ''' <summary>Septets for 7-bit text, octets otherwise; includes the user data header.</summary>
        Public TP_UDL As Integer
        ''' <summary>User data header length (its first octet), 0 when there is no header.</summary>
        Public tp_udhl As Integer
        ''' <summary>User data in hex, header included.</summary>
        Public tp_UD As String = ""

        Protected _b As Byte() = New Byte() {}
        Protected _pos As Integer
        Protected _fo As Integer
        Protected _udhi As Boolean

        Protected Sub New(ByVal pdu As String)
            Try
                _b = HexABytes(pdu)
                _pos = _b(0) + 1
                _fo = Octeto()
                _udhi = (_fo And &H40) <> 0
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' From the first octet after the SMSC field: MTI 0 received, 1 submit, 2 status report;
        ''' with UDHI set a received/submit message is EMS.
        ''' </summary>
        Public Shared Function GetSMSType(ByVal pdu As String) As SMSType
            Try
                Dim b As Byte() = HexABytes(pdu)
                Dim fo As Integer = b(b(0) + 1)
                Dim udhi As Boolean = (fo And &H40) <> 0
                Select Case fo And 3
                    Case 0 : Return If(udhi, SMSType.EMS_RECEIVED, SMSType.SMS_RECEIVED)
                    Case 1 : Return If(udhi, SMSType.EMS_SUBMIT, SMSType.SMS_SUBMIT)
                    Case 2 : Return SMSType.SMS_STATUS_REPORT
                End Select
            Catch ex As Exception
            End Try
            Return SMSType.DESCONOCIDO
        End Function

        ''' <summary>
        ''' Text of the user data. For 7-bit, udl is the number of text septets (without the header;
        ''' a fractional count is rounded down) and the header septets are skipped. UCS2 and 8-bit
        ''' data ignore udl and use TP_UDL minus the header.
        ''' </summary>
        Public Function decode7bit(ByVal ud As String, ByVal udl As Double) As String
            Dim b As Byte() = HexABytes(ud)
            Dim cab As Integer = If(_udhi, 1 + tp_udhl, 0)
            Dim largo As Integer = Math.Max(0, Math.Min(TP_UDL, b.Length) - cab)
            Select Case Alfabeto()
                Case 2 : Return Encoding.BigEndianUnicode.GetString(b, Math.Min(cab, b.Length), largo)
                Case 1 : Return Encoding.GetEncoding(28591).GetString(b, Math.Min(cab, b.Length), largo)
            End Select
            Dim r As New StringBuilder
            Dim k As Integer = (cab * 8 + 6) \ 7
            Dim fin As Integer = k + CInt(Math.Floor(udl))
            While k < fin AndAlso k * 7 \ 8 < b.Length
                Dim s As Integer = Septeto(b, k)
                If s = 27 AndAlso k + 1 < fin AndAlso (k + 1) * 7 \ 8 < b.Length Then
                    k += 1
                    Dim e As Integer = Array.IndexOf(PDUEncoder.GSM_EXT_CODES, CByte(Septeto(b, k)))
                    r.Append(If(e >= 0, PDUEncoder.GSM_EXT_CHARS(e), PDUEncoder.GSM(Septeto(b, k))))
                ElseIf s <> 27 Then
                    r.Append(PDUEncoder.GSM(s))
                End If
                k += 1
            End While
            Return r.ToString
        End Function

        ''' <summary>0 = GSM 7-bit, 1 = 8-bit, 2 = UCS2 (from TP_DCS).</summary>
        Protected Function Alfabeto() As Integer
            Select Case TP_DCS >> 4
                Case 0 To 7 : Return Math.Min((TP_DCS >> 2) And 3, 2)
                Case &HE : Return 2
                Case &HF : Return If((TP_DCS And 4) <> 0, 1, 0)
            End Select
            Return 0
        End Function

        Protected Function Octeto() As Integer
            _pos += 1
            Return _b(_pos - 1)
        End Function

        ''' <summary>
        ''' Address field: international numbers come back as "00" + digits (the form contacts are
        ''' stored in), others as the digits, alphanumeric senders as text.
        ''' </summary>
        Protected Function Direccion() As String
            Dim n As Integer = Octeto()
            Dim tipo As Integer = Octeto()
            Dim octetos As Integer = (n + 1) \ 2
            Dim r As New StringBuilder
            If (tipo And &H70) = &H50 Then
                Dim sub_b(octetos - 1) As Byte
                Array.Copy(_b, _pos, sub_b, 0, octetos)
                For k As Integer = 0 To n * 4 \ 7 - 1
                    Dim s As Integer = Septeto(sub_b, k)
                    If s <> 27 Then r.Append(PDUEncoder.GSM(s))
                Next
            Else
                If (tipo And &H70) = &H10 Then r.Append("00")
                For k As Integer = 0 To n - 1
                    Dim v As Integer = _b(_pos + k \ 2)
                    r.Append("0123456789*#abc?"(If(k Mod 2 = 0, v And &HF, v >> 4)))
                Next
            End If
            _pos += octetos
            Return r.ToString
        End Function

        ''' <summary>Semi-octet time stamp (7 octets) as "yyyy-MM-dd HH:mm:ss"; the time zone is ignored.</summary>
        Protected Function Fecha() As String
            Dim v(5) As Integer
            For k As Integer = 0 To 5
                Dim o As Integer = Octeto()
                v(k) = (o And &HF) * 10 + (o >> 4)
            Next
            Octeto()
            Try
                Return New DateTime(2000 + v(0), v(1), v(2), v(3), v(4), v(5)).ToString("yyyy-MM-dd HH:mm:ss")
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Protected Sub LeerUD()
            TP_UDL = Octeto()
            Dim n As Integer = _b.Length - _pos
            tp_UD = BitConverter.ToString(_b, _pos, n).Replace("-", "")
            If _udhi AndAlso n > 0 Then tp_udhl = _b(_pos)
        End Sub

        Private Shared Function Septeto(ByVal b As Byte(), ByVal k As Integer) As Integer
            Dim bit As Integer = k * 7
            Dim i As Integer = bit \ 8, sh As Integer = bit Mod 8
            Dim v As Integer = b(i) >> sh
            If sh > 1 AndAlso i + 1 < b.Length Then v = v Or (CInt(b(i + 1)) << (8 - sh))
            Return v And &H7F
        End Function

        Private Shared Function HexABytes(ByVal hex As String) As Byte()
            hex = hex.Trim
            Dim r(hex.Length \ 2 - 1) As Byte
            For i As Integer = 0 To r.Length - 1
                r(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
            Next
            Return r
        End Function

    End Class

    ''' <summary>SMS-DELIVER.</summary>
    Public Class SMS_RECEIVED
        Inherits SMSBase

        Public sSrcAddressValue As String = ""
        ''' <summary>Service centre time stamp, "yyyy-MM-dd HH:mm:ss" (CDate-parsable), "" if invalid.</summary>
        Public TP_SCTS As String = ""

        Public Sub New(ByVal pdu As String)
            MyBase.New(pdu)
            Try
                sSrcAddressValue = Direccion()
                TP_PID = Octeto()
                TP_DCS = Octeto()
                TP_SCTS = Fecha()
                LeerUD()
            Catch ex As Exception
            End Try
        End Sub

        Public ReadOnly Property Movil As String
            Get
                Return sSrcAddressValue
            End Get
        End Property
    End Class

    ''' <summary>SMS-DELIVER with a user data header.</summary>
    Public Class EMS_RECEIVED
        Inherits SMS_RECEIVED
        Public Sub New(ByVal pdu As String)
            MyBase.New(pdu)
        End Sub
    End Class

    ''' <summary>SMS-SUBMIT (stored in the phone's sent items).</summary>
    Public Class SMS_SUBMIT
        Inherits SMSBase

        Public DesAddressValue As String = ""
        ''' <summary>End of an absolute validity period as "yyyy-MM-dd HH:mm:ss"; "" otherwise (a
        ''' submit carries no sending date).</summary>
        Public TP_DP As String = ""

        Public Sub New(ByVal pdu As String)
            MyBase.New(pdu)
            Try
                Octeto()                                  ' TP-MR
                DesAddressValue = Direccion()
                TP_PID = Octeto()
                TP_DCS = Octeto()
                Select Case (_fo >> 3) And 3
                    Case 2 : _pos += 1                    ' relative
                    Case 1 : _pos += 7                    ' enhanced
                    Case 3 : TP_DP = Fecha()              ' absolute
                End Select
                LeerUD()
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>SMS-SUBMIT with a user data header.</summary>
    Public Class EMS_SUBMIT
        Inherits SMS_SUBMIT
        Public Sub New(ByVal pdu As String)
            MyBase.New(pdu)
        End Sub
    End Class

End Namespace
