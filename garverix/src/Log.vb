''' <summary>
''' Provides application-wide logging through a shared clsLogsEvent instance. newLog reads the bits
''' of the mode to decide what to do with a message: raise the LogAPP event for the UI, show a
''' message box, and/or append a line to a daily file. The file write happens only while SaveLog is
''' True. logearDataRow uses the file mode to dump every column of a DataRow.
''' </summary>
Module LOG
    Public log As New clsLogsEvent
    Public SaveLog As Boolean = False

    Public Sub newLog(ByVal modoLog As clsLogsEvent.eModoLog, ByVal tipoLog As clsLogsEvent.eTipoLog, ByVal texto As String, Optional ByVal ex As Exception = Nothing)
        log.newLog(modoLog, tipoLog, texto, ex)
    End Sub

    Public Class clsLogsEvent
        Event LogAPP(ByVal tipoLog As eTipoLog, ByVal texto As String)

        ''' <summary>
        ''' Modes are bit flags combined with Or. The extra names are aliases for the three base
        ''' bits, e.g. both is 3 and ALL is 7.
        ''' </summary>
        Enum eModoLog
            viewapp = 1
            savefile = 2
            messagebox = 4
            both = viewapp Or savefile
            ALL = viewapp Or savefile Or messagebox
            logfile = savefile
            soloerrores = savefile
            infoapp = viewapp
            viewdebug = viewapp
            showFileDebug = savefile
            sendMessageProgram = messagebox
        End Enum

        Enum eTipoLog
            _Info = 1
            _Warning = 2
            _Error = 4
            _DEBUG = 5
        End Enum

        Public Sub newLog(ByVal modoLog As eModoLog, ByVal tipoLog As eTipoLog, ByVal texto As String, Optional ByVal ex As Exception = Nothing)
            ' The viewapp bit also triggers a recursive savefile-only call, so anything shown in
            ' the app is written to the file too when SaveLog allows it.
            If modoLog And eModoLog.viewapp Then
                RaiseEvent LogAPP(tipoLog, texto)

                newLog(eModoLog.savefile, tipoLog, texto, ex)
            End If
            ' The icon follows the type: _Error gives Critical, _Warning gives Exclamation,
            ' anything else gives Information.
            If modoLog And eModoLog.messagebox Then MsgBox(texto, IIf(tipoLog = eTipoLog._Error, MsgBoxStyle.Critical, IIf(tipoLog = eTipoLog._Warning, MsgBoxStyle.Exclamation, MsgBoxStyle.Information)), ApplicationName)


            If modoLog And eModoLog.savefile Then
                ' With SaveLog False the file step is skipped. Because that step comes last,
                ' nothing else in the call is lost.
                If Not SaveLog Then Exit Sub

                ' Any error while opening or writing the file is swallowed, so a failed log write
                ' does not reach the caller.
                Try
                    Dim pre As New clsPrerequisitos

                    ' One file per day under the log folder of PathProgramData, opened in append
                    ' mode so entries accumulate.
                    Dim f As New System.IO.FileStream(pre.PathProgramData & "log\" & Format(Now, "yyyyMMdd") & "-descommensajessms.log", IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.Write)

                    Dim file As New System.IO.StreamWriter(f)

                    With file
                        Dim strTipolog As String = ""

                        ' Each line gets the time and this tag, with the exception's full text
                        ' written below it when one is given.
                        Select Case tipoLog
                            Case eTipoLog._Error
                                strTipolog = "ERROR"

                            Case eTipoLog._Info
                                strTipolog = "INFO"

                            Case eTipoLog._Warning
                                strTipolog = "WARINIG"

                            Case eTipoLog._DEBUG
                                strTipolog = "DEBUG"
                        End Select


                        .WriteLine("[" & Format(Now, "HH:mm:ss") & "] [" & strTipolog & "] " & texto)

                        If Not ex Is Nothing Then
                            .WriteLine(vbTab & "+++++++++++++++++++++++++++++++++++++")
                            .WriteLine(vbTab & "Exception Code")
                            .WriteLine(vbTab & "+++++++++++++++++++++++++++++++++++++")
                            .WriteLine(vbTab & "Origen: " & ex.ToString)
                            .WriteLine(vbTab & "+++++++++++++++++++++++++++++++++++++")
                        End If


                        .Close()
                    End With

                    file.Close()

                Catch
                End Try
            End If
        End Sub

        Public Sub logearDataRow(ByVal titulo As String, ByVal dr As DataRow)
            newLog(eModoLog.savefile, eTipoLog._Info, titulo)
            newLog(eModoLog.savefile, eTipoLog._Info, "------------------")

            For Each dc As DataColumn In dr.Table.Columns
                ' An error reading or formatting a column skips only that column.
                Try
                    newLog(eModoLog.savefile, eTipoLog._Info, dc.ColumnName & " -> " & dr(dc.ColumnName))
                Catch

                End Try
            Next

            newLog(eModoLog.savefile, eTipoLog._Info, "------------------")
        End Sub
    End Class
End Module
