Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Text.RegularExpressions
Imports KFZTSEJson
Imports Newtonsoft.Json

Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BackgroundWorker thread and drives the whole export: it sends the export
    ''' command, optionally a removal of the exported bytes, and, when the device reports that its
    ''' time is not set, an UpdateTime command followed by one more export attempt. Every UI update
    ''' goes through ReportExportProgress, and the results are left in ExportRetMessage and
    ''' ExportDeleteRetMessage for BackWorkExport_RunWorkerCompleted to show.
    ''' </summary>
    Private Sub BackworkExport_DoWork(sender As Object, e As DoWorkEventArgs)
        Try
            ' ExportNumBytes is set only by an ExportEnd "ok" event seen during this run, so
            ' resetting it here keeps a byte count from an earlier export from triggering a
            ' removal.
            ExportNumBytes = 0

            ' ExportSettings is a shared field reused for every request in this run. Its
            ' Formatting is switched to Indented and back around each reply, so each serialize
            ' call here sets None again first.
            ExportSettings = New JsonSerializerSettings
            ExportSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            ExportSettings.Formatting = Formatting.None

            ' The admin password is trimmed, taken as UTF-8 bytes and later sent as Base64, so
            ' "abc" becomes the bytes 61 62 63 and the text "YWJj".
            Dim oldPasswordAdmin As Byte() = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim)

            Dim exportClientID As New SetDefaultClientIDRequest
            exportClientID.Command = "SetDefaultClientID"
            exportClientID.ClientID = TxtDefaultClientID.Text
            ' The client ID message is not a command of its own. SendReceiveTSESecureExport writes
            ' it ahead of every command on the same connection.
            ExportClientIDMessage = JsonConvert.SerializeObject(exportClientID, ExportSettings)

            ' usedError is tested only at Loop Until. A normal reply leaves through Exit Do, so
            ' the loop repeats only after an UpdateTime reply with status "ok".
            Dim usedError As Boolean    'wenn UpdateTimerequested und dann weitere Aktion
            Do
                ' With the checkbox set, the request also carries the admin password and
                ' ExportRemove = True. Without it, only the command, type and file name are sent.
                If ExportRemoveCheckBox.Checked Then
                    Dim exportToFile As New ExportAllToFileRequest
                    exportToFile.Command = ExportCmdStr
                    exportToFile.Type = "All"
                    exportToFile.Filename = ExportAllFileNameTextBox.Text.Trim
                    exportToFile.Password = Convert.ToBase64String(oldPasswordAdmin)
                    exportToFile.ExportRemove = True
                    ExportJsonMessage = JsonConvert.SerializeObject(exportToFile, ExportSettings)
                Else
                    Dim exportToFile As New ExportToFileRequest
                    exportToFile.Command = ExportCmdStr
                    exportToFile.Type = "All"
                    exportToFile.Filename = ExportAllFileNameTextBox.Text.Trim
                    ExportJsonMessage = JsonConvert.SerializeObject(exportToFile, ExportSettings)
                End If
                ' The reply is the response line whose text matches ExportCmdStr,
                ' "UpdateTimeRequested" when the device answered with the time-not-set error code,
                ' or "" after any other error.
                ExportRetMessage = SendReceiveTSEExport(TSEIPAddress, TSEPort, ExportJsonMessage, ExportClientIDMessage, ExportCmdStr)
                ' Only a real export response is deserialized. The time-update marker is not JSON
                ' and is handled further down.
                If ExportRetMessage.Trim() <> "" AndAlso ExportRetMessage.Trim() <> "UpdateTimeRequested" Then
                    'Response auswerten und anzeigen
                    ExportSettings.Formatting = Formatting.Indented
                    Dim ret As ExportResponse = JsonConvert.DeserializeObject(Of ExportResponse)(ExportRetMessage)
                    ExportSettings.Formatting = Formatting.None

                    'wenn gelöscht werden soll
                    If ExportIsDelete AndAlso
                        (ret.Status = "ok" And
                        ExportNumBytes > 0) Then
                        'exportierte Daten löschen, Command immer "ExportRemove" bedeutet Löschung
                        Dim exportDelete As New ExportRemoveRequest
                        exportDelete.Command = "ExportRemove"
                        ' CInt throws an OverflowException for counts above Integer.MaxValue
                        ' (2147483647), and the outer Catch then reports it as an export error.
                        exportDelete.NumberOfBytes = CInt(ExportNumBytes)
                        exportDelete.Password = Convert.ToBase64String(oldPasswordAdmin)
                        exportDelete.ExportRemove = True
                        ExportJsonMessage = JsonConvert.SerializeObject(exportDelete, ExportSettings)
                        ' The connection from the export is still open at this point, so the
                        ' removal runs on it. Passing ExportCmdStr as the command keeps the read
                        ' loop waiting for events instead of stopping at the first matching
                        ' response line.
                        ExportDeleteRetMessage = SendReceiveTSEExport(TSEIPAddress, TSEPort, ExportJsonMessage, ExportClientIDMessage, ExportCmdStr)
                        If ExportDeleteRetMessage.Trim <> "" Then
                            'Response Löschung auswerten und anzeigen
                            ExportSettings.Formatting = Formatting.Indented
                            Dim retRemove As ExportRemoveResponse = JsonConvert.DeserializeObject(Of ExportRemoveResponse)(ExportDeleteRetMessage)
                        End If
                    End If
                End If
                ' Closing after each attempt means the next SendReceiveTSEExport call opens a new
                ' connection and authenticates again.
                DisconnectTSEExport()
                If ExportRetMessage <> "UpdateTimeRequested" Then
                    Exit Do
                End If
                'wenn neue Zeit gewünscht ist
                Dim updateTimeMsg As New UpdateTimeRequest
                updateTimeMsg.Command = "UpdateTime"
                updateTimeMsg.Password = Convert.ToBase64String(oldPasswordAdmin)

                ExportSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
                ExportSettings.Formatting = Formatting.None
                ExportJsonMessage = JsonConvert.SerializeObject(updateTimeMsg, ExportSettings)
                'ohne Antwort (Fehler der TSE) kein neuer Export
                usedError = True

                ' "UpdateTime" is passed as the command to match, so the read loop stops at its
                ' response line and does not wait for export events.
                ExportRetMessage = SendReceiveTSEExport(TSEIPAddress, TSEPort, ExportJsonMessage, ExportClientIDMessage, updateTimeMsg.Command)
                If ExportRetMessage.Trim() <> "" Then
                    ExportSettings.Formatting = Formatting.Indented
                    Try
                        Dim updTime As UpdateTimeResponse = JsonConvert.DeserializeObject(Of UpdateTimeResponse)(ExportRetMessage)
                        ' Only a status of "ok" clears usedError, which sends the loop back to
                        ' build and send the export request again.
                        If updTime.Status = "ok" Then
                            usedError = False
                        Else
                            BackWorkStat = "ERROR"
                            BackWorkText = "UpdateTimeRequested: Es ist ein Fehler aufgetreten - " & updTime.Status

                            ReportExportProgress()
                            usedError = True
                            ' Clearing ExportRetMessage makes the completion handler skip showing
                            ' an export result, because none was produced.
                            ExportRetMessage = ""
                        End If
                    Catch ex As Exception
                        BackWorkStat = "ERROR"
                        BackWorkText = "UpdateTimeRequested: Es ist ein Fehler aufgetreten - " & ex.Message

                        ReportExportProgress()
                        usedError = True
                        ExportRetMessage = ""
                    End Try
                End If
                DisconnectTSEExport()
            Loop Until usedError

        Catch ex As Exception
            ' Any exception from building, sending or deserializing ends the export. Both result
            ' messages are cleared, so the completion handler shows no stale status.
            BackWorkStat = "ERROR"
            BackWorkText = "Beim Exportieren ist ein Fehler aufgetreten: " & ex.Message
            ReportExportProgress()
            ExportRetMessage = ""
            ExportDeleteRetMessage = ""
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread when DoWork returns. It resets the shared progress fields, re-enables
    ''' the tab pages currently in TabKFZTSE and shows the export and removal results.
    ''' </summary>
    Private Sub BackWorkExport_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            WriteProtokoll("ERROR", "Beim Exportieren ist ein Fehler aufgetreten: " & e.Error.Message)
            BackWorkStat = ""
            BackWorkText = ""
            BackWorkEvent = ""
        Else
            BackWorkStat = ""
            BackWorkText = ""
            BackWorkEvent = ""

            'alle Tabseiten wieder aktivieren
            For Each tabPage As TabPage In TabKFZTSE.TabPages
                ' Only the pages in the TabPages collection are re-enabled, so hidden Setup or
                ' Init pages are left as they are.
                tabPage.Enabled = True
            Next

            ' An empty ExportRetMessage means DoWork failed or the time update failed, and the
            ' status boxes keep their previous content.
            If ExportRetMessage.Trim() <> "" Then
                Dim retMes As ExportResponse = JsonConvert.DeserializeObject(Of ExportResponse)(ExportRetMessage)

                ' The box turns green whenever a response was parsed, whatever its status text
                ' says.
                ExportAllStatusTextBox.Text = retMes.Status
                ExportAllStatusTextBox.BackColor = System.Drawing.Color.GreenYellow
                ExportAllIDTextBox.Text = CStr(retMes.ExportID)
                ExportAllIDTextBox.BackColor = System.Drawing.Color.GreenYellow
            End If
            ' The removal result is read only when ExportIsDelete is set, otherwise the box shows
            ' "n/a".
            If ExportIsDelete Then
                If ExportDeleteRetMessage.Trim() <> "" Then
                    'Response Löschung auswerten und anzeigen
                    Dim retRemove As ExportRemoveResponse = JsonConvert.DeserializeObject(Of ExportRemoveResponse)(ExportDeleteRetMessage)

                    ExportLoeschStatusTextBox.Text = retRemove.Status
                    ExportLoeschStatusTextBox.BackColor = System.Drawing.Color.GreenYellow
                End If
            Else
                ExportLoeschStatusTextBox.Text = "n/a"
                ExportLoeschStatusTextBox.BackColor = System.Drawing.Color.GreenYellow
            End If

            ' GetTarfilesFromHost receives the name used for this export, so it must run before
            ' the name is replaced on the next line.
            GetTarfilesFromHost(ExportAllFileNameTextBox.Text.Trim)
            ' A fresh timestamped name is set, so the next export does not reuse the previous file
            ' name.
            ExportAllFileNameTextBox.Text = "TSE-" & Format(Now, "yyyyMMddHHmmss") & ".tar"
        End If
    End Sub

    'Meldung und Event im UI-Thread verarbeiten, bevor der Export weiterläuft: die Felder werden gleich wieder
    'überschrieben, und ExportNumBytes kommt aus dem ExportEnd-Event
    Private Sub ReportExportProgress()
        ' Control.Invoke blocks the calling thread until the handler has run on the UI thread. The
        ' BackWorkStat, BackWorkText and BackWorkEvent fields are therefore read before the worker
        ' overwrites them. When the reported level is WARN or ERROR, the worker also waits until
        ' the message box is closed.
        Invoke(New Action(Sub() BackWorkExport_ProgressChanged(BackWorkExport, New ProgressChangedEventArgs(1, Nothing))))
    End Sub

    Private Sub BackWorkExport_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' The level in BackWorkStat picks how WriteProtokoll logs the message: "ERROR" also opens
        ' a modal box.
        WriteProtokoll(BackWorkStat, BackWorkText)
        If BackWorkEvent.Trim <> "" Then
            CheckTSEEvents(BackWorkEvent)
            ' Clearing the event after handling it keeps the same event from being processed again
            ' on a later report that carries no event.
            BackWorkEvent = ""
        End If
    End Sub

    ''' <summary>
    ''' These three public members only forward to the TLS versions below, so callers do not depend
    ''' on the transport.
    ''' </summary>
    Public Sub ConnectTSEExport(remoteName As String, remotePort As Integer)
        ConnectTSESecureExport(remoteName, remotePort)
    End Sub

    Public Sub DisconnectTSEExport()
        DisconnectTSESecureExport()
    End Sub

    Public Function SendReceiveTSEExport(remoteName As String, remotePort As Integer,
                               jsonMessage As String, clientIDMessage As String, jsonCommand As String) As String
        Return SendReceiveTSESecureExport(remoteName, remotePort, jsonMessage, clientIDMessage, jsonCommand)
    End Function

    Private Sub ConnectTSESecureExport(remoteName As String, remotePort As Integer)
        Try
            ' Each field is set as the connection steps succeed. A failure during the TLS
            ' handshake leaves clientSocket set but sslStream Nothing, which
            ' SendReceiveTSESecureExport checks for.
            clientSocket = New Socket(SocketType.Stream, ProtocolType.Tcp)
            clientSocket.Connect(remoteName, remotePort)
            networkStream = New NetworkStream(clientSocket)

            Dim validationCallback As New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
            ' The second argument keeps networkStream open when the SslStream is closed, and
            ' validationCallback decides whether the server certificate is accepted.
            sslStream = New System.Net.Security.SslStream(
                networkStream, True, validationCallback)
            ' The remote name passed to Connect is also the target host name for the TLS
            ' authentication.
            sslStream.AuthenticateAsClient(remoteName)
        Catch ex As Exception
            BackWorkStat = "ERROR"
            BackWorkText = "Verbindung öffnen: Es ist ein Socket-Fehler aufgetreten - " & ex.Message
            ReportExportProgress()
            'error occured
        End Try

    End Sub

    Private Function ValidateServerCertificate(sender As Object,
                                                      certificate As X509Certificate,
                                                      chain As X509Chain,
                                                      sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Try
            If sslPolicyErrors = System.Net.Security.SslPolicyErrors.RemoteCertificateNotAvailable Then
                Return False
            End If

            Return True
        Catch ex As Exception
            BackWorkStat = "ERROR"
            BackWorkText = "Verbindung öffnen: Es ist ein Zertifikatsfehler aufgetreten  - " & ex.Message
            ReportExportProgress()
            'error occured
            Return False
        End Try
    End Function

    Private Sub DisconnectTSESecureExport()
        Try
            If clientSocket IsNot Nothing Then
                clientSocket.Close()
            End If
            ' Clearing all three fields, in both paths, makes the next SendReceiveTSESecureExport
            ' call build a new connection.
            clientSocket = Nothing
            networkStream = Nothing
            sslStream = Nothing
        Catch ex As Exception
            clientSocket = Nothing
            networkStream = Nothing
            sslStream = Nothing
            BackWorkStat = "ERROR"
            BackWorkText = "Verbindung schliessen: Es ist ein Socket-Fehler aufgetreten - " & ex.Message
            ReportExportProgress()
            'error occured
        End Try
    End Sub

    Private Function SendReceiveTSESecureExport(remoteName As String, remotePort As Integer,
                               jsonMessage As String, clientIDMessage As String, jsonCommand As String) As String
        ' retMsg stays "" unless a matching response line or the time-not-set error is seen, so an
        ' empty return means no usable reply.
        Dim retMsg As String = ""
        Dim recMsg As String = ""
        Dim lineSeparatorCRLF() As Char = {ControlChars.Cr, ControlChars.Lf}
        Dim lineSeparatorLF() As Char = {ControlChars.Lf}
        Dim inExport As Boolean = False

        'Hier wird der Text gesendet und empfangen
        If clientIDMessage <> "" Then
            ' The outgoing messages are logged before sending, each through a blocking report to
            ' the UI thread.
            BackWorkStat = "INFO"
            BackWorkText = clientIDMessage
            BackWorkEvent = ""
            ReportExportProgress()
        End If
        BackWorkStat = "INFO"
        BackWorkText = jsonMessage
        BackWorkEvent = ""
        ReportExportProgress()
        ' The connection is opened lazily. If it or the TLS handshake fails, the connect step has
        ' already reported the error and "" is returned.
        If clientSocket Is Nothing Then
            ConnectTSESecureExport(remoteName, remotePort)
            If clientSocket Is Nothing OrElse sslStream Is Nothing Then
                Return retMsg
            End If
        End If

        Try
            If clientSocket IsNot Nothing AndAlso
                    sslStream IsNot Nothing Then

                If clientIDMessage <> "" Then
                    ' Each message is framed with STX/ETX bytes by FormatBuffer before it is
                    ' written.
                    Dim clientIDMessageArray As Byte() = FormatBuffer(clientIDMessage)
                    sslStream.Write(clientIDMessageArray, 0, clientIDMessageArray.Length)
                    sslStream.Flush()
                End If

                'Command senden
                inExport = True
                ' inExport was set just above, so an empty read right after sending does not end
                ' the loop before any reply has arrived.
                Dim messageArray As Byte() = FormatBuffer(jsonMessage)
                sslStream.Write(messageArray, 0, messageArray.Length)
                sslStream.Flush()

                ' Each pass reads one ETX-terminated message and walks its lines. Exit Do inside
                ' the For Each leaves this outer loop directly.
                Do
                    'Response lesen
                    recMsg = ReadMessageSecure(sslStream)

                    If recMsg.Trim <> String.Empty Then
                        ' Splitting on either CR or LF turns a CRLF pair into a line followed by
                        ' an empty string, and empty lines are handled by the last branch below.
                        Dim lines As String() = recMsg.Split(lineSeparatorCRLF)
                        If lines.Length < 2 Then
                            lines = recMsg.Split(lineSeparatorLF)
                        End If
                        'in Lines den ganzen Text und durchlaufen
                        For Each line As String In lines
                            ' An error status line ends the exchange at once. Only the
                            ' time-not-set code gives the caller something to act on, the
                            ' "UpdateTimeRequested" marker.
                            If Regex.IsMatch(line, "Status" & ChrW(&H22) & ":" & ChrW(&H22) & "Error", RegexOptions.IgnoreCase) Then
                                'Fehler aufgetreten
                                Dim retErr As ErrorTSEResponse = JsonConvert.DeserializeObject(Of ErrorTSEResponse)(line)

                                BackWorkStat = "ERROR"
                                BackWorkText = "Es ist ein Fehler aufgetreten - Kommando: " & retErr.Command &
                                            " Fehlercode: " & retErr.Code & " - Beschreibung: " & retErr.Desc
                                BackWorkEvent = ""
                                ReportExportProgress()
                                inExport = False

                                retMsg = ""
                                recMsg = ""

                                If retErr.Code = ErrorDefinition.ERROR_TIME_NOT_SET Then
                                    retMsg = "UpdateTimeRequested"
                                End If
                                Exit Do
                            ElseIf Regex.IsMatch(line, Chr(&H22) & "Event" & Chr(&H22) & ":" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                'Eventmeldung
                                'und prüfen, ob ExportEnd
                                BackWorkStat = "INFO"
                                BackWorkText = line
                                ' Setting BackWorkEvent makes the UI thread pass the line to
                                ' CheckTSEEvents, which for ExportEnd "ok" sets ExportNumBytes
                                ' before this thread continues.
                                BackWorkEvent = line
                                ReportExportProgress()

                                If Regex.IsMatch(line, Chr(&H22) & "Event" & Chr(&H22) & ":" & Chr(&H22) & "ExportStart" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                    inExport = True
                                ElseIf Regex.IsMatch(line, Chr(&H22) & "Event" & Chr(&H22) & ":" & Chr(&H22) & "ExportProgress" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                    inExport = True
                                ElseIf Regex.IsMatch(line, Chr(&H22) & "Event" & Chr(&H22) & ":" & Chr(&H22) & "ExportEnd" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                    ' ExportEnd completes the export exchange, so no further reads
                                    ' are made for this command.
                                    inExport = False
                                    Exit Do
                                ElseIf Regex.IsMatch(line, Chr(&H22) & "Event" & Chr(&H22) & ":" & Chr(&H22) & "ExportRemoveStatus" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                    inExport = True
                                End If
                                recMsg = ""
                            ElseIf Regex.IsMatch(line, Chr(&H22) & "Command" & Chr(&H22) & ":" & Chr(&H22), RegexOptions.IgnoreCase) Then
                                'weitere Meldungen anzeigen
                                BackWorkStat = "INFO"
                                BackWorkText = line
                                BackWorkEvent = ""
                                ReportExportProgress()

                                ' The command name is used as a regular expression and matched
                                ' anywhere in the line, ignoring case. A line containing
                                ' "GetDeviceStatus", for example, matches that command.
                                If Regex.IsMatch(line, jsonCommand, RegexOptions.IgnoreCase) Then
                                    retMsg = line
                                    'nur der Export wartet auf seine Events, jedes andere Kommando endet mit seiner Antwort
                                    If jsonCommand <> ExportCmdStr Then inExport = False
                                End If

                            ElseIf line.Trim = String.Empty Then
                                ' An empty line ends the exchange only when no export is running.
                                ' During an export the loop keeps reading for further events.
                                If Not inExport Then
                                    Exit Do
                                End If
                            End If
                        Next
                    Else
                        'no data in TSE Reader - exit
                        If Not inExport Then
                            ' An empty read ends the exchange the same way, unless an export is
                            ' still running.
                            Exit Do
                        End If
                    End If
                Loop
            Else
                BackWorkStat = "ERROR"
                BackWorkText = "Verbindungsaufbau nicht möglich: Es ist ein Socket-Fehler aufgetreten"
                BackWorkEvent = ""
                ReportExportProgress()
            End If
        Catch ex As Exception
            BackWorkStat = "ERROR"
            BackWorkText = "Verbindung Daten senden: Es ist ein Socket-Fehler aufgetreten - " & ex.Message
            BackWorkEvent = ""
            ReportExportProgress()
            'error occured
        End Try
        ' The trim removes the spaces that ReadMessageSecure put in place of the STX and ETX
        ' bytes.
        Return retMsg.Trim
    End Function

    Private Shared Function ReadMessageSecure(sslStream As System.Net.Security.SslStream) As String
        ' Read the  message sent by the server.
        Dim buffer As Byte() = New Byte(2047) {}
        ' A message longer than the 2048-byte buffer arrives over several reads, which are
        ' appended here until a read contains ETX.
        Dim messageData As StringBuilder = New StringBuilder()
        Dim bytes As Integer = -1
        Dim eofFlag As Boolean = False
        Do
            bytes = sslStream.Read(buffer, 0, buffer.Length)
            ' A read of zero bytes means the stream was closed. Throwing here stops the loop from
            ' waiting for an ETX that will never come.
            If bytes = 0 Then Throw New IO.IOException("Die TSE hat die Verbindung vor dem Ende der Nachricht geschlossen")

            Dim i As Integer
            For i = 0 To buffer.Length - 1
                ' STX (0x02) and ETX (0x03) are replaced by spaces rather than removed, so a
                ' framed "{…}" becomes " {…} ". ETX also ends the scan and the message.
                If buffer(i) = &H2 Then
                    buffer(i) = &H20      '0x20
                ElseIf buffer(i) = &H3 Then
                    buffer(i) = &H20
                    ' End of message
                    eofFlag = True
                    Exit For
                End If
            Next i
            ' Only the bytes actually read are decoded, as ASCII.
            Dim decoder As Decoder = Encoding.ASCII.GetDecoder()
            Dim chars(decoder.GetCharCount(buffer, 0, bytes) - 1) As Char
            decoder.GetChars(buffer, 0, bytes, chars, 0)
            messageData.Append(chars)
        Loop Until eofFlag = True

        Return messageData.ToString()
    End Function

    ''' <summary>
    ''' Frames a message for the device: for "AB" the result is the four bytes 02 41 42 03.
    ''' Encoding.ASCII turns characters outside ASCII into "?".
    ''' </summary>
    Private Function FormatBuffer(message As String) As Byte()
        Dim Buffer As Byte() = Encoding.ASCII.GetBytes(message)
        ' In VB the bound is the upper index, so the array holds Buffer.Length + 2 bytes, one for
        ' STX and one for ETX.
        Dim sendBufferArray(Buffer.Length + 1) As Byte
        sendBufferArray(0) = &H2      '0x02
        Array.Copy(Buffer, 0, sendBufferArray, 1, Buffer.Length)
        sendBufferArray(sendBufferArray.Length - 1) = &H3       '0x03

        Return sendBufferArray
    End Function


    ''' <summary>
    ''' Runs on the UI thread through the shared TSESendReceive object, not through the export
    ''' connection, and closes that connection again afterwards.
    ''' </summary>
    Private Sub BtnPingPong_Click(sender As Object, e As EventArgs) Handles BtnPingPong.Click
        Try
            TxtStatusPingPong.Text = ""
            ' The box stays red with no text unless a non-empty reply is parsed.
            TxtStatusPingPong.BackColor = Color.Red
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor and cleared fields paint before the blocking network
            ' call.
            Application.DoEvents()

            Dim pingPongRequest As New PingPongTSERequest
            pingPongRequest.Command = "PingPong"

            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            settings.Formatting = Formatting.None

            Dim serialRequest As String = JsonConvert.SerializeObject(pingPongRequest, settings)
            Dim serialResponse As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, serialRequest, "", pingPongRequest.Command)
            If serialResponse.Trim <> "" Then
                settings.Formatting = Formatting.Indented
                Dim ret As PingPongTSEResponse = JsonConvert.DeserializeObject(Of PingPongTSEResponse)(serialResponse)
                TxtStatusPingPong.Text = ret.Status
                TxtStatusPingPong.BackColor = Color.GreenYellow
            End If

            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "PingPong: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        ' The cursor is reset after the Try, so it is restored whether or not the call failed.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnGetServiceInfo_Click(sender As Object, e As EventArgs) Handles BtnGetServiceInfo.Click
        GetServiceInfo()
    End Sub

    ''' <summary>
    ''' Same request pattern as PingPong. The request object type is shared with GetDeviceInfo, and
    ''' only the Command text differs.
    ''' </summary>
    Private Sub GetServiceInfo()
        Try
            InitFieldsInPanel(ServiceInfoPanel)

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Dim serviceInfoRequest As New GetDeviceInfoRequest
            serviceInfoRequest.Command = "GetServiceInfo"

            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            settings.Formatting = Formatting.None

            Dim serialRequest As String = JsonConvert.SerializeObject(serviceInfoRequest, settings)
            Dim serialResponse As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, serialRequest, "", serviceInfoRequest.Command)
            If serialResponse.Trim <> "" Then
                settings.Formatting = Formatting.Indented

                Dim ret As GetServiceInfoResponse = JsonConvert.DeserializeObject(Of GetServiceInfoResponse)(serialResponse)
                ' The panel fields are filled from the response through the binding source, and
                ' the list of supported commands is added item by item.
                GetServiceInfoResponseBindingSource.DataSource = ret
                For Each item As String In ret.SupportedCommands
                    LsbSupportedCommands.Items.Add(item)
                Next

                SetFieldsInPanel(ServiceInfoPanel)
            End If

            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "GetServiceInfo: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnGetDeviceInfo_Click(sender As Object, e As EventArgs) Handles BtnGetDeviceInfo.Click
        GetDeviceInfo()
    End Sub

    Private Sub GetDeviceInfo()
        Try
            InitFieldsInPanel(DeviceInfoPanel)

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Dim infoRequest As New GetDeviceInfoRequest
            infoRequest.Command = "GetDeviceInfo"

            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            settings.Formatting = Formatting.None

            Dim serialRequest As String = JsonConvert.SerializeObject(infoRequest, settings)
            Dim serialResponse As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, serialRequest, "", infoRequest.Command)
            If serialResponse.Trim <> "" Then
                settings.Formatting = Formatting.Indented

                Dim ret As GetDeviceInfoResponse = JsonConvert.DeserializeObject(Of GetDeviceInfoResponse)(serialResponse)
                GetDeviceInfoResponseBindingSource.DataSource = ret

                SetFieldsInPanel(DeviceInfoPanel)
            End If

            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "GetDeviceInfo: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnGetDeviceStatus_Click(sender As Object, e As EventArgs) Handles BtnGetDeviceStatus.Click
        GetDeviceStatus()
    End Sub

    Private Sub GetDeviceStatus()
        Try
            InitFieldsInPanel(DeviceStatusPanel)

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            ' Only the admin request variant sends this password, as Base64 of its trimmed UTF-8
            ' bytes.
            Dim oldPasswordAdmin As Byte() = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim)

            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            settings.Formatting = Formatting.None

            Dim serialRequest As String
            ' The admin variant also sends the default client ID and the password. The plain
            ' variant sends only the command.
            If AdminStatusCheckBox.Checked Then
                Dim infoRequest As New GetDeviceStatusRequestAdminClient
                infoRequest.Command = "GetDeviceStatus"
                infoRequest.ClientID = TxtDefaultClientID.Text.Trim()
                infoRequest.Password = Convert.ToBase64String(oldPasswordAdmin)
                serialRequest = JsonConvert.SerializeObject(infoRequest, settings)
            Else
                Dim infoRequest As New GetDeviceStatusRequestNone
                infoRequest.Command = "GetDeviceStatus"
                serialRequest = JsonConvert.SerializeObject(infoRequest, settings)
            End If

            ' Clearing first means a failed or empty reply leaves no transaction list from an
            ' earlier query.
            openTransactionNumbers = Nothing
            Dim serialResponse As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, serialRequest, "", "GetDeviceStatus")
            If serialResponse.Trim <> "" Then
                settings.Formatting = Formatting.Indented

                Dim ret As GetDeviceStatusResponse = JsonConvert.DeserializeObject(Of GetDeviceStatusResponse)(serialResponse)
                GetDeviceStatusResponseBindingSource.DataSource = ret
                If ret.ClientIDs IsNot Nothing Then
                    For Each item As String In ret.ClientIDs
                        LsbClientID.Items.Add(item)
                    Next
                End If

                ' The list is taken only when the response reports at least one started
                ' transaction. Otherwise it stays Nothing.
                If ret.StartedTransactions IsNot Nothing AndAlso
                        ret.StartedTransactions.Length > 0 Then
                    openTransactionNumbers = ret.StartedTransactions.Transactions
                End If

                SetFieldsInPanel(DeviceStatusPanel)
            End If

            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "GetDeviceStatus: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AdminStatusCheckBox_Click(sender As Object, e As EventArgs) Handles AdminStatusCheckBox.Click
        If AdminStatusCheckBox.Checked Then
            ' The second button, Cancel, is the default. Choosing it clears the checkbox again, so
            ' admin mode is kept only after OK.
            If MessageBox.Show("Der Administrator-Modus erzeugt Log-Einträge auf der TSE" & vbCrLf &
                               "und verbraucht Speicher!" & vbCrLf &
                               "Trotzdem wechseln?", Me.Text,
                                 MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation,
                                  MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                WriteProtokoll("INFO", "Administrator-Modus in TSE eingeschaltet!")
                AdminStatusCheckBox.Checked = False
            End If
        End If
    End Sub

    Private Sub BtnGtLimits_Click(sender As Object, e As EventArgs) Handles BtnGtLimits.Click
        'Zeigt die aktuellen Speicherkapazitäten des Log Message Buffers und des Transaction Log Buffers in Byte an.
        'Schlägt fehl, wenn keine TSE vorhanden ist oder die TSE deaktiviert wurde.
        Try
            ' Follows the same request pattern as GetDeviceInfo, with GetLimitsResponse bound to
            ' the panel.
            InitFieldsInPanel(GetLimitsPanel)

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Dim devRequest As New GetLimitsRequest
            devRequest.Command = "GetLimits"

            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            settings.Formatting = Formatting.None

            Dim serialRequest As String = JsonConvert.SerializeObject(devRequest, settings)
            Dim serialResponse As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, serialRequest, "", devRequest.Command)
            If serialResponse.Trim <> "" Then
                settings.Formatting = Formatting.Indented

                Dim ret As GetLimitsResponse = JsonConvert.DeserializeObject(Of GetLimitsResponse)(serialResponse)
                GetLimitsResponseBindingSource.DataSource = ret

                SetFieldsInPanel(GetLimitsPanel)
            End If

            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "GetLimits: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

End Class
