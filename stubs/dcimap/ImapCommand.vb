' Stand-in for the dcimap IMAP client library: login (ImapAuthenticate), mailbox commands
' (ImapCommand) and what they return (ImapMailbox, ImapMailboxMessage, ImapMailboxAddress).
' Fetch asks "UID FETCH n:* (UID FLAGS INTERNALDATE ENVELOPE)" and keeps only UIDs >= n.
' Sent is the envelope Date (else INTERNALDATE) in local time; RFC 2047 encoded words in the
' subject and names are decoded.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace dcimap

    Public Class ImapAuthenticate
        Private _conn As ImapConnect
        Private _user As String
        Private _pass As String

        Public Sub New(ByVal conn As ImapConnect, ByVal user As String, ByVal pass As String)
            _conn = conn
            _user = user
            _pass = pass
        End Sub

        ''' <summary>LOGIN; throws when the server answers NO or BAD (or the connection fails).</summary>
        Public Sub Login()
            Dim r As String = ImapConnect.Ultima(_conn.Comando("LOGIN " & ImapConnect.Citar(_user) & " " & ImapConnect.Citar(_pass)))
            If Not r.StartsWith(_conn.TagActual & " OK", StringComparison.OrdinalIgnoreCase) Then
                Throw New Exception("Autentificación IMAP denegada: " & r)
            End If
            _conn.State = ConnectionState.Auth
        End Sub
    End Class

    Public Class ImapCommand
        Private _conn As ImapConnect

        Public Sub New(ByVal conn As ImapConnect)
            _conn = conn
        End Sub

        ''' <summary>SELECT; Exist is the "* n EXISTS" count.</summary>
        Public Function [Select](ByVal mailbox As String) As ImapMailbox
            Dim r As String = _conn.Comando("SELECT " & ImapConnect.Citar(mailbox))
            Dim res As New ImapMailbox
            Dim m As Match = Regex.Match(r, "^\* (\d+) EXISTS", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If m.Success Then res.Exist = CInt(m.Groups(1).Value)
            Return res
        End Function

        ''' <summary>Adds to mailbox.Messages the messages whose UID is fromUid or more.</summary>
        Public Function Fetch(ByVal mailbox As ImapMailbox, ByVal fromUid As Long) As ImapMailbox
            If mailbox Is Nothing Then mailbox = New ImapMailbox
            fromUid = Math.Max(1, fromUid)
            For Each msg As ImapMailboxMessage In Mensajes(_conn.Comando("UID FETCH " & fromUid & ":* (UID FLAGS INTERNALDATE ENVELOPE)"))
                If CLng(msg.UID) >= fromUid Then mailbox.Messages.Add(msg)
            Next
            Return mailbox
        End Function

        ''' <summary>UID of the message with sequence number seq; throws when the server gives none.</summary>
        Public Function FetchUID(ByVal seq As Integer) As Long
            Dim r As String = _conn.Comando("FETCH " & seq & " (UID)")
            For Each msg As ImapMailboxMessage In Mensajes(r)
                If msg.ID = seq AndAlso msg.UID <> "" Then Return CLng(msg.UID)
            Next
            Throw New Exception("El servidor IMAP no da el UID del mensaje " & seq & ": " & ImapConnect.Ultima(r))
        End Function

        ''' <summary>Puts the raw text of body part "part" of msg into msg.Body.</summary>
        Public Function FetchBodyPart(ByVal msg As ImapMailboxMessage, ByVal part As Integer) As ImapMailboxMessage
            For Each m As ImapMailboxMessage In Mensajes(_conn.Comando("UID FETCH " & msg.UID & " (BODY.PEEK[" & part & "])"))
                If m.Body IsNot Nothing Then msg.Body = m.Body
            Next
            Return msg
        End Function

        ''' <summary>One message per "* n FETCH (...)" line of a reply.</summary>
        Private Shared Function Mensajes(ByVal respuesta As String) As List(Of ImapMailboxMessage)
            Dim res As New List(Of ImapMailboxMessage)
            For Each l As String In respuesta.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim m As Match = Regex.Match(l, "^\* (\d+) FETCH \((.*)\)$", RegexOptions.IgnoreCase)
                If m.Success Then res.Add(Mensaje(CInt(m.Groups(1).Value), Lista(m.Groups(2).Value)))
            Next
            Return res
        End Function

        Private Shared Function Mensaje(ByVal id As Integer, ByVal a As List(Of Object)) As ImapMailboxMessage
            Dim msg As New ImapMailboxMessage
            msg.ID = id
            For i As Integer = 0 To a.Count - 2 Step 2
                Dim nombre As String = CStr(a(i)).ToUpper()
                If nombre = "UID" Then
                    msg.UID = CStr(a(i + 1))
                ElseIf nombre = "INTERNALDATE" Then
                    If msg.Sent = Nothing Then msg.Sent = Fecha(CStr(a(i + 1)))
                ElseIf nombre = "ENVELOPE" Then
                    ' (date subject from sender reply-to to cc bcc in-reply-to message-id)
                    Dim env As List(Of Object) = CType(a(i + 1), List(Of Object))
                    Dim f As Date = Fecha(CStr(env(0)))
                    If f <> Nothing Then msg.Sent = f
                    msg.Subject = Decodificar(env(1))
                    Dim de As List(Of ImapMailboxAddress) = Direcciones(env(2))
                    If de.Count > 0 Then msg.From = de(0)
                    msg.To = Direcciones(env(5))
                ElseIf nombre.StartsWith("BODY[") Then
                    msg.Body = CStr(a(i + 1))
                End If
            Next
            Return msg
        End Function

        Private Shared Function Direcciones(ByVal v As Object) As List(Of ImapMailboxAddress)
            Dim res As New List(Of ImapMailboxAddress)
            If v IsNot Nothing Then
                ' Each address is (name route mailbox host).
                For Each d As List(Of Object) In CType(v, List(Of Object))
                    res.Add(New ImapMailboxAddress(Decodificar(d(0)), CStr(d(2)) & If(d(3) Is Nothing, "", "@" & CStr(d(3)))))
                Next
            End If
            Return res
        End Function

        ''' <summary>
        ''' Parses the inside of an IMAP parenthesised list: atoms and strings become String, NIL
        ''' becomes Nothing and inner lists become List(Of Object).
        ''' </summary>
        Private Shared Function Lista(ByVal s As String) As List(Of Object)
            Dim pos As Integer = 0
            Return Lista(s, pos)
        End Function

        Private Shared Function Lista(ByVal s As String, ByRef pos As Integer) As List(Of Object)
            Dim res As New List(Of Object)
            While pos < s.Length
                Dim c As Char = s(pos)
                If c = " "c Then
                    pos += 1
                ElseIf c = "("c Then
                    pos += 1
                    res.Add(Lista(s, pos))
                ElseIf c = ")"c Then
                    pos += 1
                    Return res
                ElseIf c = """"c Then
                    Dim sb As New StringBuilder
                    pos += 1
                    While s(pos) <> """"c
                        If s(pos) = "\"c Then
                            pos += 1
                            sb.Append(If(s(pos) = "r"c, ChrW(13), If(s(pos) = "n"c, ChrW(10), s(pos))))
                        Else
                            sb.Append(s(pos))
                        End If
                        pos += 1
                    End While
                    pos += 1
                    res.Add(sb.ToString())
                Else
                    ' An atom; brackets keep "BODY[HEADER.FIELDS (A B)]" in one piece.
                    Dim ini As Integer = pos
                    Dim corchetes As Integer = 0
                    While pos < s.Length AndAlso (corchetes > 0 OrElse (s(pos) <> " "c AndAlso s(pos) <> "("c AndAlso s(pos) <> ")"c))
                        If s(pos) = "["c Then corchetes += 1
                        If s(pos) = "]"c Then corchetes -= 1
                        pos += 1
                    End While
                    Dim atomo As String = s.Substring(ini, pos - ini)
                    res.Add(If(atomo.ToUpper() = "NIL", Nothing, atomo))
                End If
            End While
            Return res
        End Function

        Private Shared ReadOnly Meses As String() = {"jan", "feb", "mar", "apr", "may", "jun", "jul", "aug", "sep", "oct", "nov", "dec"}

        ''' <summary>"Tue, 3 Mar 2009 10:05:00 +0100" or "03-Mar-2009 10:05:00 +0100", as local time.</summary>
        Private Shared Function Fecha(ByVal s As String) As Date
            Dim m As Match = Regex.Match(If(s, ""), "(\d{1,2})[ -](\w{3})[ -](\d{2,4}) (\d{1,2}):(\d{2})(?::(\d{2}))?(?: ([+-])(\d{2})(\d{2}))?")
            If Not m.Success Then Return Nothing
            Dim mes As Integer = Array.IndexOf(Meses, m.Groups(2).Value.ToLower()) + 1
            If mes = 0 Then Return Nothing
            Dim anio As Integer = CInt(m.Groups(3).Value)
            If anio < 100 Then anio += If(anio < 50, 2000, 1900)
            Dim d As New DateTime(anio, mes, CInt(m.Groups(1).Value), CInt(m.Groups(4).Value), CInt(m.Groups(5).Value), If(m.Groups(6).Success, CInt(m.Groups(6).Value), 0))
            If Not m.Groups(7).Success Then Return d
            Dim zona As New TimeSpan(CInt(m.Groups(8).Value), CInt(m.Groups(9).Value), 0)
            Return New DateTimeOffset(d, If(m.Groups(7).Value = "-", zona.Negate(), zona)).LocalDateTime
        End Function

        ''' <summary>Decodes RFC 2047 encoded words (=?charset?B|Q?text?=).</summary>
        Private Shared Function Decodificar(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            Return Regex.Replace(CStr(v), "=\?([^?]+)\?([BbQq])\?([^?]*)\?=(?:\s+(?==\?))?", AddressOf Palabra)
        End Function

        Private Shared Function Palabra(ByVal m As Match) As String
            Dim enc As Encoding
            Try
                enc = Encoding.GetEncoding(m.Groups(1).Value)
            Catch ex As ArgumentException
                enc = Encoding.UTF8
            End Try
            Dim t As String = m.Groups(3).Value
            If m.Groups(2).Value.ToUpper() = "B" Then Return enc.GetString(Convert.FromBase64String(t))
            Dim b As New MemoryStream
            Dim i As Integer = 0
            While i < t.Length
                If t(i) = "_"c Then
                    b.WriteByte(32)
                ElseIf t(i) = "="c AndAlso i + 2 < t.Length Then
                    b.WriteByte(Convert.ToByte(t.Substring(i + 1, 2), 16))
                    i += 2
                Else
                    b.WriteByte(CByte(AscW(t(i)) And 255))
                End If
                i += 1
            End While
            Return enc.GetString(b.ToArray())
        End Function
    End Class

    Public Class ImapMailbox
        Public Property Exist As Integer
        Public ReadOnly Property Messages As New List(Of ImapMailboxMessage)
    End Class

    Public Class ImapMailboxMessage
        ''' <summary>Sequence number in the mailbox.</summary>
        Public Property ID As Integer
        Public Property UID As String = ""
        Public Property Sent As Date
        Public Property From As New ImapMailboxAddress("", "")
        Public Property Subject As String = ""
        Public Property [To] As New List(Of ImapMailboxAddress)
        ''' <summary>Text of the body part read by FetchBodyPart.</summary>
        Public Property Body As String
    End Class

    Public Class ImapMailboxAddress
        Public Sub New(ByVal displayName As String, ByVal address As String)
            Me.DisplayName = displayName
            Me.Address = address
        End Sub
        Public Property DisplayName As String
        Public Property Address As String
    End Class

End Namespace
