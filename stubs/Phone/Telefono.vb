' Stand-in for the mobile phone (or GSM modem) on a serial port that RS232/AT_MOBILE_CLASS drives.
' It answers the AT commands of hosts.md 2.3-2.4 on a pty made by socat (start.sh) from its own
' state in <carpeta>/estado.txt: phonebooks SM and ME, message stores SM and ME (PDUs), the maker
' name, the SMS centre and whether there is network. Echo is on until ATE0, lines end in CRLF and
' each reply goes out in one write. SMS-SUBMITs given with AT+CMGS are decoded, printed to the
' console (one line, tab-separated) and kept in ME as sent items. "Phone.exe receive" makes the
' running phone receive an SMS: it is stored as an SMS-DELIVER in SM and announced with +CMTI.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Namespace Phone

    Public Module Telefono

        Private Const Uso As String = "Uso: Phone.exe <dispositivo> [carpeta]        atiende AT en el dispositivo" & vbLf &
            "     Phone.exe receive <de> <texto> [carpeta]  el teléfono recibe un SMS" & vbLf &
            "     Phone.exe network <1|0> [carpeta]    con o sin red (sin red AT+CMGS da +CMS ERROR: 331)"

        Private ReadOnly CapacidadAgenda As New Dictionary(Of String, Integer) From {{"SM", 250}, {"ME", 500}}
        Private ReadOnly CapacidadSms As New Dictionary(Of String, Integer) From {{"SM", 20}, {"ME", 100}}
        Private Const LargoNumero As Integer = 40, LargoNombre As Integer = 30
        Private ReadOnly Juegos As String() = {"GSM", "IRA", "UTF8"}

        ' Kept in estado.txt.
        Private _carpeta As String
        Private _fabricante As String = "FakePhone"
        Private _smsc As String = "+34600000000"
        Private _red As Boolean = True
        ''' <summary>Store, index → {number, type, name}.</summary>
        Private ReadOnly _agenda As New Dictionary(Of String, SortedDictionary(Of Integer, String()))
        ''' <summary>Store, index → {stat (0 unread, 1 read, 3 sent), PDU with SMSC field}.</summary>
        Private ReadOnly _sms As New Dictionary(Of String, SortedDictionary(Of Integer, String()))

        ' Session settings, as a phone has them after power-on.
        Private _eco As Boolean = True
        Private _juego As String = "GSM"
        Private _avisoMt As Integer = 0
        Private _agendaActual As String = "SM"
        Private ReadOnly _memorias As String() = {"SM", "SM", "SM"}
        Private _referencia As Integer
        ''' <summary>The AT+CMGS length while the PDU is being typed after "> ", else -1.</summary>
        Private _esperaPdu As Integer = -1

        Private _salida As FileStream
        Private ReadOnly _cerrojo As New Object

        Public Function Main(args As String()) As Integer
            If args.Length = 0 OrElse (args(0) = "receive" AndAlso args.Length < 3) OrElse (args(0) = "network" AndAlso args.Length < 2) Then
                Console.Error.WriteLine(Uso)
                Return 2
            End If
            Select Case args(0)
                Case "receive"
                    If Not Regex.IsMatch(args(1), "^\+?[0-9]{1,20}$") Then Console.Error.WriteLine("El remitente debe ser un número.") : Return 2
                    If Septetos(args(2)).Count > 160 Then Console.Error.WriteLine("El texto pasa de 160 caracteres GSM.") : Return 2
                    Dejar(Carpeta(args, 3), "sms" & vbLf & args(1) & vbLf & args(2))
                Case "network"
                    Dejar(Carpeta(args, 2), "network" & vbLf & args(1))
                Case Else
                    Return Atender(args(0), Carpeta(args, 1))
            End Select
            Return 0
        End Function

        Private Function Carpeta(args As String(), i As Integer) As String
            Return If(args.Length > i, args(i), Path.Combine(Path.GetTempPath(), "garverix-phone-estado"))
        End Function

        ''' <summary>An order for the running phone, renamed into place so it is never read half-written.</summary>
        Private Sub Dejar(carpeta As String, orden As String)
            Dim entrada As String = Path.Combine(carpeta, "entrada")
            Directory.CreateDirectory(entrada)
            Dim nombre As String = Path.Combine(entrada, DateTime.UtcNow.Ticks.ToString("D20") & "-" & Guid.NewGuid().ToString("N"))
            File.WriteAllText(nombre & ".tmp", orden, New UTF8Encoding(False))
            File.Move(nombre & ".tmp", nombre & ".orden")
        End Sub

        ''' <summary>Runs until the other end of the device goes away.</summary>
        Private Function Atender(dispositivo As String, carpeta As String) As Integer
            _carpeta = carpeta
            Directory.CreateDirectory(Path.Combine(carpeta, "entrada"))
            Cargar()
            _salida = New FileStream(dispositivo, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Dim entrada As New FileStream(dispositivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim buzon As New Thread(AddressOf VigilarEntrada)
            buzon.IsBackground = True
            buzon.Start()
            Console.WriteLine("Teléfono en " & dispositivo & ", estado en " & carpeta)
            Dim linea As New List(Of Byte)
            Dim buffer(4095) As Byte
            Do
                Dim n As Integer = 0
                Try
                    n = entrada.Read(buffer, 0, buffer.Length)
                Catch ex As IOException
                End Try
                If n = 0 Then Exit Do
                SyncLock _cerrojo
                    For i As Integer = 0 To n - 1
                        Dim b As Byte = buffer(i)
                        If _esperaPdu >= 0 AndAlso b = 26 Then
                            FinPdu(Encoding.ASCII.GetString(linea.ToArray()))
                            linea.Clear()
                        ElseIf _esperaPdu < 0 AndAlso b = 13 Then
                            Orden(Encoding.UTF8.GetString(linea.ToArray()))
                            linea.Clear()
                        ElseIf b <> 10 AndAlso b <> 13 Then
                            linea.Add(b)
                        End If
                    Next
                End SyncLock
            Loop
            Console.WriteLine("El otro extremo ha colgado.")
            Return 0
        End Function

        Private Sub Escribir(texto As String)
            Dim b As Byte() = Encoding.UTF8.GetBytes(texto)
            _salida.Write(b, 0, b.Length)
            _salida.Flush()
        End Sub

        ''' <summary>One command line: echo (with its CR), information lines, final result.</summary>
        Private Sub Orden(linea As String)
            linea = linea.Trim()
            If linea = "" Then Return
            Dim respuesta As New StringBuilder(If(_eco, linea & vbCr, ""))
            Dim lineas As New List(Of String)
            Dim final As String
            Try
                final = Ejecutar(linea, lineas)
            Catch ex As Exception
                final = "ERROR"
                lineas.Clear()
            End Try
            If final Is Nothing Then
                respuesta.Append(vbCrLf & "> ")
            Else
                For Each l As String In lineas
                    respuesta.Append(vbCrLf & l & vbCrLf)
                Next
                respuesta.Append(vbCrLf & final & vbCrLf)
            End If
            Escribir(respuesta.ToString())
        End Sub

        ''' <summary>Returns the final result code, or Nothing when AT+CMGS waits for its PDU.</summary>
        Private Function Ejecutar(linea As String, lineas As List(Of String)) As String
            If Not linea.ToUpper().StartsWith("AT") Then Return "ERROR"
            Dim c As String = linea.Substring(2)
            Dim k As Integer = c.IndexOfAny({"="c, "?"c})
            Dim nombre As String = If(k < 0, c, c.Substring(0, k)).ToUpper()
            Dim resto As String = If(k < 0, "", c.Substring(k))
            Dim campos As List(Of String) = If(resto.StartsWith("=") AndAlso resto <> "=?", Separar(resto.Substring(1)), New List(Of String))
            Select Case nombre
                Case ""
                    Return "OK"
                Case "E", "E0", "E1"
                    _eco = (nombre = "E1")
                    Return "OK"
                Case "+CGMI"
                    lineas.Add("""" & _fabricante & """")
                    Return "OK"
                Case "+CSCS"
                    If resto = "=?" Then lineas.Add("+CSCS: (""" & String.Join(""",""", Juegos) & """)") : Return "OK"
                    If resto = "?" Then lineas.Add("+CSCS: """ & _juego & """") : Return "OK"
                    If Not Juegos.Contains(campos(0).ToUpper()) Then Return "ERROR"
                    _juego = campos(0).ToUpper()
                    Return "OK"
                Case "+CMGF"
                    Return If(resto = "=0", "OK", "ERROR")
                Case "+CNMI"
                    If campos.Count > 1 AndAlso campos(1) <> "" Then _avisoMt = CInt(campos(1))
                    Return "OK"
                Case "+CPBS"
                    If Not CapacidadAgenda.ContainsKey(campos(0).ToUpper()) Then Return "ERROR"
                    _agendaActual = campos(0).ToUpper()
                    Return "OK"
                Case "+CPBR"
                    Return LeerAgenda(resto, campos, lineas)
                Case "+CPBW"
                    Return EscribirAgenda(campos)
                Case "+CPMS"
                    For Each m As String In campos
                        If Not CapacidadSms.ContainsKey(m.ToUpper()) Then Return "+CMS ERROR: 302"
                    Next
                    For i As Integer = 0 To Math.Min(campos.Count, 3) - 1
                        _memorias(i) = campos(i).ToUpper()
                    Next
                    lineas.Add("+CPMS: " & String.Join(",", _memorias.Select(Function(m) _sms(m).Count & "," & CapacidadSms(m))))
                    Return "OK"
                Case "+CMGL"
                    Dim estado As Integer = CInt(campos(0))
                    If estado < 0 OrElse estado > 4 Then Return "+CMS ERROR: 302"
                    For Each m As KeyValuePair(Of Integer, String()) In _sms(_memorias(0))
                        If estado = 4 OrElse CInt(m.Value(0)) = estado Then
                            lineas.Add("+CMGL: " & m.Key & "," & m.Value(0) & ",," & LargoTpdu(m.Value(1)))
                            lineas.Add(m.Value(1))
                            If m.Value(0) = "0" Then m.Value(0) = "1"
                        End If
                    Next
                    Guardar()
                    Return "OK"
                Case "+CMGR"
                    Dim m As String() = Nothing
                    If Not _sms(_memorias(0)).TryGetValue(CInt(campos(0)), m) Then Return "+CMS ERROR: 321"
                    lineas.Add("+CMGR: " & m(0) & ",," & LargoTpdu(m(1)))
                    lineas.Add(m(1))
                    If m(0) = "0" Then m(0) = "1" : Guardar()
                    Return "OK"
                Case "+CMGD"
                    Dim i As Integer = CInt(campos(0))
                    If i < 1 OrElse i > CapacidadSms(_memorias(0)) Then Return "+CMS ERROR: 321"
                    _sms(_memorias(0)).Remove(i)
                    Guardar()
                    Return "OK"
                Case "+CMGS"
                    Dim largo As Integer = CInt(campos(0))
                    If largo < 1 Then Return "+CMS ERROR: 304"
                    _esperaPdu = largo
                    Return Nothing
                Case Else
                    Return "ERROR"
            End Select
        End Function

        ''' <summary>Comma-separated fields; quotes group and are removed.</summary>
        Private Function Separar(s As String) As List(Of String)
            Dim r As New List(Of String)
            Dim actual As New StringBuilder
            Dim entreComillas As Boolean = False
            For Each c As Char In s
                If c = """"c Then
                    entreComillas = Not entreComillas
                ElseIf c = ","c AndAlso Not entreComillas Then
                    r.Add(actual.ToString().Trim())
                    actual.Clear()
                Else
                    actual.Append(c)
                End If
            Next
            r.Add(actual.ToString().Trim())
            Return r
        End Function

        ''' <summary>AT+CPBR=? gives the index range, number length and name length; AT+CPBR=a[,b] the entries in a..b.</summary>
        Private Function LeerAgenda(resto As String, campos As List(Of String), lineas As List(Of String)) As String
            Dim capacidad As Integer = CapacidadAgenda(_agendaActual)
            If resto = "=?" Then
                lineas.Add("+CPBR: (1-" & capacidad & ")," & LargoNumero & "," & LargoNombre)
                Return "OK"
            End If
            Dim desde As Integer = CInt(campos(0))
            Dim hasta As Integer = If(campos.Count > 1, CInt(campos(1)), desde)
            If desde < 1 OrElse hasta > capacidad OrElse desde > hasta Then Return "ERROR"
            For Each e As KeyValuePair(Of Integer, String()) In _agenda(_agendaActual)
                If e.Key >= desde AndAlso e.Key <= hasta Then lineas.Add("+CPBR: " & e.Key & ",""" & e.Value(0) & """," & e.Value(1) & ",""" & e.Value(2) & """")
            Next
            Return "OK"
        End Function

        ''' <summary>AT+CPBW=i deletes; AT+CPBW=[i],"number"[,type[,"name"]] writes (first free slot without i).</summary>
        Private Function EscribirAgenda(campos As List(Of String)) As String
            Dim agenda As SortedDictionary(Of Integer, String()) = _agenda(_agendaActual)
            Dim capacidad As Integer = CapacidadAgenda(_agendaActual)
            Dim indice As Integer = If(campos(0) = "", 0, CInt(campos(0)))
            If indice < 0 OrElse indice > capacidad Then Return "ERROR"
            If campos.Count = 1 Then
                If indice = 0 Then Return "ERROR"
                agenda.Remove(indice)
                Guardar()
                Return "OK"
            End If
            Dim numero As String = campos(1)
            Dim tipo As Integer = If(campos.Count > 2 AndAlso campos(2) <> "", CInt(campos(2)), If(numero.StartsWith("+"), 145, 129))
            Dim nombre As String = If(campos.Count > 3, campos(3), "")
            If Not Regex.IsMatch(numero, "^\+?[0-9*#]{1," & LargoNumero & "}$") OrElse nombre.Length > LargoNombre Then Return "ERROR"
            If indice = 0 Then indice = Enumerable.Range(1, capacidad).FirstOrDefault(Function(i) Not agenda.ContainsKey(i))
            If indice = 0 Then Return "ERROR"
            agenda(indice) = {numero, tipo.ToString(), nombre}
            Guardar()
            Return "OK"
        End Function

        ''' <summary>
        ''' The PDU typed after "> " (ended by Ctrl-Z) is echoed, checked against the AT+CMGS
        ''' length and decoded; without network the send is refused.
        ''' </summary>
        Private Sub FinPdu(pdu As String)
            Dim largo As Integer = _esperaPdu
            _esperaPdu = -1
            pdu = pdu.Trim()
            Dim final As String
            Try
                If LargoTpdu(pdu) <> largo Then Throw New FormatException("Longitud distinta de la de AT+CMGS.")
                Dim b As Byte() = Octetos(pdu)
                Dim mensaje As String() = DecodificarSubmit(b.Skip(1 + b(0)).ToArray())
                If _red Then
                    Console.WriteLine(String.Join(vbTab, mensaje))
                    Guardar({"ME", "SM"}, "3", pdu)
                    _referencia = (_referencia + 1) Mod 256
                    final = "+CMGS: " & _referencia & vbCrLf & vbCrLf & "OK"
                Else
                    final = "+CMS ERROR: 331"
                End If
            Catch ex As Exception
                Console.WriteLine("PDU rechazado (" & ex.Message & "): " & pdu)
                final = "+CMS ERROR: 304"
            End Try
            Escribir(If(_eco, pdu, "") & vbCrLf & final & vbCrLf)
        End Sub

        ''' <summary>Stores a message in the first store with room; returns "store",index or Nothing.</summary>
        Private Function Guardar(memorias As String(), estado As String, pdu As String) As String
            For Each m As String In memorias
                Dim mem As String = m
                Dim libre As Integer = Enumerable.Range(1, CapacidadSms(mem)).FirstOrDefault(Function(i) Not _sms(mem).ContainsKey(i))
                If libre > 0 Then
                    _sms(mem)(libre) = {estado, pdu}
                    Guardar()
                    Return """" & mem & """," & libre
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>Carries out the orders left by "receive" and "network", oldest first, never while a PDU is being typed.</summary>
        Private Sub VigilarEntrada()
            Dim entrada As String = Path.Combine(_carpeta, "entrada")
            Do
                Thread.Sleep(300)
                For Each f As String In Directory.GetFiles(entrada, "*.orden").OrderBy(Function(x) x)
                    SyncLock _cerrojo
                        If _esperaPdu >= 0 Then Exit For
                        Dim partes As String() = File.ReadAllText(f, Encoding.UTF8).Split({vbLf}, 3, StringSplitOptions.None)
                        File.Delete(f)
                        If partes(0) = "network" Then
                            _red = (partes(1) = "1")
                            Guardar()
                            Console.WriteLine("Red: " & If(_red, "sí", "no"))
                        Else
                            Recibir(partes(1), partes(2))
                        End If
                    End SyncLock
                Next
            Loop
        End Sub

        ''' <summary>Stores an SMS-DELIVER in the received-messages store (or the other one) and announces it with +CMTI after AT+CNMI=...,1.</summary>
        Private Sub Recibir(de As String, texto As String)
            Dim pdu As String = Deliver(_smsc, de, texto, DateTimeOffset.Now)
            Dim sitio As String = Guardar({_memorias(2), If(_memorias(2) = "SM", "ME", "SM")}, "0", pdu)
            If sitio Is Nothing Then
                Console.WriteLine("Memoria de mensajes llena: se pierde el SMS de " & de)
                Return
            End If
            Console.WriteLine("SMS-DELIVER" & vbTab & sitio & vbTab & de & vbTab & texto)
            If _avisoMt = 1 Then Escribir(vbCrLf & "+CMTI: " & sitio & vbCrLf)
        End Sub

        Private Sub Cargar()
            For Each m As String In CapacidadAgenda.Keys
                _agenda(m) = New SortedDictionary(Of Integer, String())
            Next
            For Each m As String In CapacidadSms.Keys
                _sms(m) = New SortedDictionary(Of Integer, String())
            Next
            Dim fichero As String = Path.Combine(_carpeta, "estado.txt")
            If Not File.Exists(fichero) Then Return
            For Each linea As String In File.ReadAllLines(fichero, Encoding.UTF8)
                Dim c As String() = linea.Split(ControlChars.Tab)
                Select Case c(0)
                    Case "fabricante" : _fabricante = c(1)
                    Case "smsc" : _smsc = c(1)
                    Case "red" : _red = (c(1) = "1")
                    Case "agenda" : _agenda(c(1))(CInt(c(2))) = {c(3), c(4), c(5)}
                    Case "sms" : _sms(c(1))(CInt(c(2))) = {c(3), c(4)}
                End Select
            Next
        End Sub

        ''' <summary>estado.txt: one tab-separated record a line.</summary>
        Private Sub Guardar()
            Dim l As New List(Of String) From {"fabricante" & vbTab & _fabricante, "smsc" & vbTab & _smsc, "red" & vbTab & If(_red, "1", "0")}
            For Each m As KeyValuePair(Of String, SortedDictionary(Of Integer, String())) In _agenda
                For Each e As KeyValuePair(Of Integer, String()) In m.Value
                    l.Add(String.Join(vbTab, {"agenda", m.Key, e.Key.ToString()}.Concat(e.Value)))
                Next
            Next
            For Each m As KeyValuePair(Of String, SortedDictionary(Of Integer, String())) In _sms
                For Each e As KeyValuePair(Of Integer, String()) In m.Value
                    l.Add(String.Join(vbTab, {"sms", m.Key, e.Key.ToString()}.Concat(e.Value)))
                Next
            Next
            File.WriteAllLines(Path.Combine(_carpeta, "estado.txt"), l, New UTF8Encoding(False))
        End Sub

    End Module

End Namespace
