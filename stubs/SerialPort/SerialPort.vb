' Stand-in for System.IO.Ports.SerialPort as RS232/AT_MOBILE_CLASS uses it. Mono's SerialPort
' cannot open a pty (the DTR ioctl fails) and never raises DataReceived, so this one opens the
' device path (a pty made by socat, or a serial device) as plain files, with no ioctls, and raises
' DataReceived from a reader thread. The line settings are kept but have no effect on a pty.
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports System.Threading.Tasks

Namespace PuertoSerie

    Public Class SerialPort

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property DataBits As Integer = 8
        Public Property StopBits As StopBits = StopBits.One
        Public Property DtrEnable As Boolean
        Public Property RtsEnable As Boolean
        Public Property NewLine As String = vbLf
        Public Property Encoding As Encoding = Encoding.ASCII
        ''' <summary>Milliseconds; -1 waits for ever.</summary>
        Public Property WriteTimeout As Integer = -1

        Public Event DataReceived As SerialDataReceivedEventHandler
        ''' <summary>CtsChanged when the other end hangs up (the device read fails or ends).</summary>
        Public Event PinChanged As SerialPinChangedEventHandler
        ''' <summary>Never raised: a pty has no framing, parity or overrun errors.</summary>
        Public Event ErrorReceived As SerialErrorReceivedEventHandler

        Private _entrada As FileStream
        Private _salida As FileStream
        Private ReadOnly _recibido As New StringBuilder

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        <DllImport("libc")>
        Private Shared Function poll(ByRef fds As PollFd, nfds As UInteger, timeout As Integer) As Integer
        End Function

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return _entrada IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' The share modes let one SerialPort at a time have the device, like a COM port. A missing
        ''' device throws FileNotFoundException (an IOException).
        ''' </summary>
        Public Sub Open()
            If IsOpen Then Throw New InvalidOperationException("El puerto ya está abierto.")
            Dim ruta As String = RutaDispositivo(PortName)
            _salida = New FileStream(ruta, FileMode.Open, FileAccess.Write, FileShare.Read)
            Dim entrada As FileStream = Nothing
            Try
                entrada = New FileStream(ruta, FileMode.Open, FileAccess.Read, FileShare.Write)
                ' Bytes that reached the device while the port was closed are dropped, as a closed
                ' COM port never receives them.
                Dim pfd As New PollFd With {.fd = entrada.SafeFileHandle.DangerousGetHandle().ToInt32(), .events = 1}
                Dim resto(4095) As Byte
                While poll(pfd, 1, 0) > 0 AndAlso (pfd.revents And 1) <> 0 AndAlso entrada.Read(resto, 0, resto.Length) > 0
                End While
            Catch
                If entrada IsNot Nothing Then entrada.Dispose()
                _salida.Dispose() : _salida = Nothing
                Throw
            End Try
            DiscardInBuffer()
            _entrada = entrada
            Dim lector As New Thread(Sub() Leer(entrada))
            lector.IsBackground = True
            lector.Start()
        End Sub

        ''' <summary>Closes the device at once; the reader thread notices within 200 ms and ends.</summary>
        Public Sub Close()
            Dim entrada As FileStream = _entrada, salida As FileStream = _salida
            _entrada = Nothing
            _salida = Nothing
            If entrada IsNot Nothing Then entrada.Dispose()
            Try
                If salida IsNot Nothing Then salida.Dispose()
            Catch ex As IOException
                ' A device that hung up cannot take what a failed write left behind.
            End Try
        End Sub

        Public Sub DiscardInBuffer()
            SyncLock _recibido
                _recibido.Clear()
            End SyncLock
        End Sub

        ''' <summary>Every write is flushed at once, so nothing is ever waiting to go out.</summary>
        Public Sub DiscardOutBuffer()
        End Sub

        Public Sub WriteLine(texto As String)
            Dim salida As FileStream = _salida
            If salida Is Nothing Then Throw New InvalidOperationException("El puerto está cerrado.")
            Dim datos As Byte() = Encoding.GetBytes(texto & NewLine)
            Dim escritura As Task = Task.Run(Sub()
                                                 salida.Write(datos, 0, datos.Length)
                                                 salida.Flush()
                                             End Sub)
            If Task.WaitAny({escritura}, WriteTimeout) < 0 Then Throw New TimeoutException("Tiempo de escritura excedido.")
            escritura.GetAwaiter().GetResult()
        End Sub

        Public Function ReadExisting() As String
            SyncLock _recibido
                Dim texto As String = _recibido.ToString()
                _recibido.Clear()
                Return texto
            End SyncLock
        End Function

        ''' <summary>
        ''' Waits for data with poll (200 ms at a time) and reads only while the port is still open
        ''' with this file, so a closed or reopened port never has a stale reader taking its data.
        ''' </summary>
        Private Sub Leer(entrada As FileStream)
            Dim pfd As New PollFd With {.fd = entrada.SafeFileHandle.DangerousGetHandle().ToInt32(), .events = 1}
            Dim buffer(65535) As Byte
            Dim codificacion As Encoding = Nothing, decoder As Decoder = Nothing
            Try
                Do
                    Dim listos As Integer = poll(pfd, 1, 200)
                    If _entrada IsNot entrada Then Exit Do
                    If listos > 0 Then
                        Dim n As Integer = 0
                        Try
                            n = entrada.Read(buffer, 0, buffer.Length)
                        Catch ex As Exception
                        End Try
                        If _entrada IsNot entrada Then Exit Do
                        If n = 0 Then
                            RaiseEvent PinChanged(Me, Argumentos(GetType(SerialPinChangedEventArgs), SerialPinChange.CtsChanged))
                            Exit Do
                        End If
                        If codificacion IsNot Encoding Then codificacion = Encoding : decoder = codificacion.GetDecoder()
                        Dim caracteres(n) As Char
                        Dim cuantos As Integer = decoder.GetChars(buffer, 0, n, caracteres, 0)
                        SyncLock _recibido
                            _recibido.Append(caracteres, 0, cuantos)
                        End SyncLock
                        ' On a pool thread, as .NET does: a handler still busy with one chunk (the program waits
                        ' for a reply inside its handler) must not keep the next chunk from being raised.
                        ThreadPool.QueueUserWorkItem(Sub(o) RaiseEvent DataReceived(Me, Argumentos(GetType(SerialDataReceivedEventArgs), SerialData.Chars)))
                    End If
                Loop
            Finally
                entrada.Dispose()
            End Try
        End Sub

        ''' <summary>The System.IO.Ports event-args types have only internal constructors.</summary>
        Private Shared Function Argumentos(tipo As Type, valor As Object) As Object
            Return Activator.CreateInstance(tipo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {valor}, Nothing)
        End Function

        ''' <summary>
        ''' Port names are case-insensitive on Windows, and the profile editor upper-cases them, so
        ''' a path that does not exist as written is looked up ignoring case.
        ''' </summary>
        Private Shared Function RutaDispositivo(nombre As String) As String
            If File.Exists(nombre) OrElse Not nombre.StartsWith("/") Then Return nombre
            Dim ruta As String = "/"
            For Each parte As String In nombre.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim encontrada As String = Nothing
                For Each entrada As String In Directory.GetFileSystemEntries(ruta)
                    If String.Equals(Path.GetFileName(entrada), parte, StringComparison.OrdinalIgnoreCase) Then encontrada = entrada
                Next
                If encontrada Is Nothing Then Return nombre
                ruta = encontrada
            Next
            Return ruta
        End Function

    End Class

End Namespace
