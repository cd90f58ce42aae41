' Checks a user's mailbox limits on the platform's DMS service and uploads a file to it, and also
' maps file extensions to a media type. Both network calls send the account's "usuario" and its
' decrypted "clave" and read a one-line text reply, whose first letter picks the path: "E"
' followed by an eError number, or data fields. Results come back in small structures where
' HayError tells whether NumError applies, and failures are logged through LOG.log. UpLoad does
' not read ConfiguracionBuzon's result, so nothing here forces one call before the other.
Imports System.Net
Imports System.Text
Public Class clsUpLoadMultimedia

    ''' <summary>
    ''' Overwritten on every UpLoad call, so an instance shared between uploads holds only the last
    ''' call's arguments; the request reads the file path from _fileUpload.
    ''' </summary>
    Private _TipoMultimedia As eTipoMultimedia
    Private _fileUpload As String

    ''' <summary>
    ''' Positive values mirror the numbers the service sends after "E"; UNKNOWN marks local failures
    ''' such as a failed request or an unparseable reply.
    ''' </summary>
    Public Enum eError As Integer
        OK_YA_SUBIDO = -1
        OK = 0
        USER = 1
        MAILBOX = 2
        MAILBOX_SIZE = 3
        FILE_SIZE = 4
        EXTENSION_UNKNOWN = 5
        ADD_TABLE_MULTIMEDIA = 6
        TABLE_MULTIMEDIA_ID = 7
        UPFILE = 8
        WITHOUT_FILE = 9
        UNKNOWN = -99
    End Enum

    Public Enum eTipoMultimedia As Integer
        Foto = 1
        Audio = 2
        Video = 3
        Juego = 4
        Documentos = 6
    End Enum

    ''' <summary>
    ''' On success NumError is left at its default, 0, which is eError.OK.
    ''' </summary>
    Public Structure sConfiguracionBuzon
        Dim HayError As Boolean
        Dim NumError As eError
        Dim Max_File_size As Long
        Dim Max_Size_Mailbox As Long
        Dim Current_Size_Mailbox As Long
    End Structure

    Public Function ConfiguracionBuzon(ByVal cuenta As Cuenta) As sConfiguracionBuzon
        Dim structResp As New sConfiguracionBuzon
        Dim Res As clsHTTP.TResultado
        Dim http As New clsHTTP
        Dim enc As New clsCrypt(clsCrypt.Providers.Rijndael)

        ' Sends the credentials as a form body with a 30000 timeout, so Res.fallo covers both
        ' network failure and timeout.
        Res = http.RequestHTTP("https://platform.example/dms/prerequisitos.php", clsHTTP.TPOST.PETICION_POST, "u=" & cuenta.DR("usuario") & "&p=" & enc.Decrypt(cuenta.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER") & "&s=DMS", 30000)
        enc = Nothing
        If Res.fallo Then
            structResp.HayError = True
            structResp.NumError = eError.UNKNOWN
        Else
            ' ToUpper makes a lowercase "e" count as an error too. An empty reply gives "" and
            ' falls into Case Else.
            Select Case Left(Res.ContenidoWeb, 1).ToUpper
                Case "E"
                    ' The text after the letter is converted implicitly to the enum, so "E2"
                    ' becomes MAILBOX. Codes without a case below keep an empty description.
                    structResp.NumError = Res.ContenidoWeb.Substring(1)
                    Dim strError As String = ""
                    Select Case structResp.NumError
                        Case eError.USER
                            strError = "Validación en la plataforma incorrecta"

                        Case eError.MAILBOX
                            strError = "Creación buzón"

                    End Select
                    structResp.HayError = True

                    strError = "Error[envío multimedia]: " & structResp.NumError & " - " & strError
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.showFileDebug, LOG.clsLogsEvent.eTipoLog._Error, strError)
                Case Else
                    structResp.HayError = False
                    Try
                        ' A reply such as "1048576|2000|5242880" yields a 1048576 file limit, 2000
                        ' current size and 5242880 mailbox limit. The second field is the current
                        ' size and the third the maximum.
                        structResp.Max_File_size = CLng(Res.ContenidoWeb.Split("|")(0))
                        structResp.Current_Size_Mailbox = CLng(Res.ContenidoWeb.Split("|")(1))
                        structResp.Max_Size_Mailbox = CLng(Res.ContenidoWeb.Split("|")(2))
                    Catch ex As Exception
                        structResp.HayError = True
                        structResp.NumError = eError.UNKNOWN
                    End Try
            End Select

        End If

        Return structResp
    End Function

    Public Structure sRespuesta
        Dim HayError As Boolean
        Dim NumError As eError
        ''' <summary>
        ''' Filled only by an "O" reply with at least three colon-separated fields.
        ''' </summary>
        Dim CodeFile As String
    End Structure

    Public Function UpLoad(ByVal cuenta As Cuenta, ByVal TipoMultimedia As eTipoMultimedia, ByVal fileUpload As String) As sRespuesta
        Dim structResp As sRespuesta
        Dim strResp As String
        Dim client As New WebClient
        Dim enc As New clsCrypt(clsCrypt.Providers.Rijndael)

        _TipoMultimedia = TipoMultimedia
        _fileUpload = fileUpload

        ' WebClient.UploadFile throws WebException on network or HTTP failure, which is an UNKNOWN
        ' error.
        Dim response As Byte()
        Try
            ' Blocks until the whole file is posted and the reply is read; credentials travel in
            ' the query string, not the body.
            response = client.UploadFile("https://platform.example/dms/upload.php?u=" & cuenta.DR("usuario") & "&p=" & enc.Decrypt(cuenta.DR("clave"), "ENCRYPTION_KEY_PLACEHOLDER") & "&s=DMS", _fileUpload)
        Catch ex As WebException
            structResp.HayError = True
            structResp.NumError = eError.UNKNOWN
            LOG.log.newLog(LOG.clsLogsEvent.eModoLog.showFileDebug, LOG.clsLogsEvent.eTipoLog._Error, "Error[envío multimedia]: " & structResp.NumError & " - " & ex.Message)
            Return structResp
        End Try
        enc = Nothing

        'Buscamos el code de envio a las plataformas
        strResp = System.Text.ASCIIEncoding.ASCII.GetChars(response)
        ' Stripping the line breaks keeps a trailing newline out of the last field, so "O:1:ABC"
        ' plus CR LF still gives CodeFile "ABC".
        strResp = strResp.Replace(vbLf, "").Replace(vbCr, "")

        ' A reply starting with neither "O" nor "E", or an empty one, is an UNKNOWN error.
        Select Case Left(strResp, 1).ToUpper
            Case "O"
                structResp.HayError = False
                'OK: 0, [0(NO_YA_SUBIDO)-1(YA_ESTABA_SUBIDO)] : Codigo Fichero

                Dim strRespDatos() As String = strResp.Split(":")

                If strRespDatos.Length < 3 Then
                    structResp.HayError = True
                    structResp.NumError = eError.UNKNOWN
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.showFileDebug, LOG.clsLogsEvent.eTipoLog._Error, "Error[envío multimedia]: " & structResp.NumError & " - Datos recibidos desconocidos")
                Else
                    structResp.CodeFile = strRespDatos(2)
                    LOG.log.newLog(LOG.clsLogsEvent.eModoLog.savefile, LOG.clsLogsEvent.eTipoLog._Info, "Envío multimedia a plataforma correcto. Código: " & structResp.CodeFile & IIf(strRespDatos(1) = "0", " - Fichero subido con anterioridad", ""))
                End If

            Case "E"
                'E tipo [, Cod_Error]

                structResp.HayError = True
                ' Converts everything after "E" to the enum, e.g. "E4" becomes FILE_SIZE. Codes
                ' missing from the cases below are logged with an empty description.
                structResp.NumError = strResp.Substring(1)
                Dim strError As String = ""
                Select Case structResp.NumError
                    Case eError.USER
                        strError = "Validación en la plataforma incorrecta"

                    Case eError.MAILBOX
                        strError = "Creación buzón"

                    Case eError.MAILBOX_SIZE
                        strError = "Buzón completo"

                    Case eError.FILE_SIZE
                        strError = "Fichero excede del tamaño permitido"

                    Case eError.EXTENSION_UNKNOWN
                        strError = "Extensión del fichero no permitido"

                    Case eError.ADD_TABLE_MULTIMEDIA
                        strError = "Error al enviar fichero"

                    Case eError.TABLE_MULTIMEDIA_ID
                        strError = "Error al enviar fichero"

                    Case eError.UPFILE
                        strError = "Error al enviar fichero"

                    Case eError.WITHOUT_FILE
                        strError = "Fichero no enviado"
                End Select

                strError = "Error[envío multimedia]: " & structResp.NumError & " - " & strError
                LOG.log.newLog(LOG.clsLogsEvent.eModoLog.showFileDebug, LOG.clsLogsEvent.eTipoLog._Error, strError)
            ' Unlike the other failures, this case writes no log entry.
            Case Else
                structResp.HayError = True
                structResp.NumError = eError.UNKNOWN
        End Select

        Return structResp

    End Function

    ''' <summary>
    ''' Matching ignores case, so "clip.MOV" and "clip.mov" both give Video. An extension in no list
    ''' falls out of the Select, and the function returns the enum default 0, which no member names.
    ''' </summary>
    Public Function getTipoMultimedia(ByVal filename As String) As eTipoMultimedia
        Dim ext As String = ExtensionFichero(filename)

        Select Case ext.ToUpper
            Case "BMP", "JPG", "GIF", "JPEG", "WBMP"
                Return eTipoMultimedia.Foto

            Case "MP3", "WAV", "AMR", "MID"
                Return eTipoMultimedia.Audio

            Case "3GP", "AVI", "MPEG", "MPG", "MOV"
                Return eTipoMultimedia.Video

            Case "JAR", "SYS"
                Return eTipoMultimedia.Juego

            Case "PDF", "TXT", "DOC", "XLS", "PPT"
                Return eTipoMultimedia.Documentos

        End Select

    End Function

    ''' <summary>
    ''' Takes the text after the last dot, so "a.b.jpg" gives "jpg". A name with no dot returns the
    ''' whole name.
    ''' </summary>
    Private Function ExtensionFichero(ByVal filename As String) As String
        Dim ext() As String = filename.Split(".")
        Return ext(ext.Length - 1)
    End Function

End Class
