' Sets up the TSE administration form: it reads up to nine remote connection entries plus logging
' and device flags from the KFZTSE.exe.config XML file, and loads them into grids and the
' HashSettings table. At load, GetMyConfig and ReadExeConfig fill the TSERemoteFirma_1 to _9
' fields. SetInitValue parses each non-blank entry into a TSESettings object keyed "1" to "9".
' Selecting a row in DgvFirmen copies that entry into TSEIPAddress, TSEPort and the password and
' client fields. Messages and device events raised by the TSESendReceive instance go to
' WriteProtokoll and CheckTSEEvents. Pending changes are written back to every existing config
' file on save or on closing.
Option Strict On
Option Explicit On

Imports System.Runtime.Remoting.Messaging
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml

Imports NLog
Imports NLog.Targets
Imports NLog.Layouts
Imports NLog.Config

Imports KFZTSESendReceive
Imports KFZTSEJson
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Configuration

Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. Configuration is read first because the TSERemoteFirma, logging and
    ''' device-flag fields it fills are used by every later step. On any failure the form shows a
    ''' message and ends the whole process with End, so no later setup runs.
    ''' </summary>
    Private Sub FrmVerwaltungTSE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If GetMyConfig() = False Then
                MessageBox.Show("Die Konfiguration aus der Datei KFZTSE.exe.config" + vbNewLine + "konnte nicht gelesen werden!" + vbNewLine +
                                "Das Programm wird beendet!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If

            ' The Setup and Init tabs stay visible only when an allowed argument was given on the
            ' command line; otherwise they start hidden.
            Dim bPasswortsRemove As Boolean = True

            Dim argarray As String()
            ' Index 0 of GetCommandLineArgs is the program path itself, so the first user argument
            ' is at index 1. It is compared exactly against the entries of benu.
            argarray = System.Environment.GetCommandLineArgs()
            If argarray.Length > 1 Then
                If Array.IndexOf(benu, argarray(1)) > -1 Then
                    bPasswortsRemove = False
                End If
            End If

            If bPasswortsRemove = True Then
                TabKFZTSE.TabPages.Remove(TabSetup)
                TabKFZTSE.TabPages.Remove(TabInit)
            End If

            ' TSEDevelopStick comes from ReadExeConfig; when it is false, the factory-reset button
            ' is disabled and its panel hidden.
            If TSEDevelopStick = True Then
                BtnRestoreFactorySettings.Enabled = True
            Else
                BtnRestoreFactorySettings.Enabled = False
                RestoreFactorySettingsPanel.Visible = False
            End If

            ' While isInLoad is True, DgvFirmen_SelectionChanged ignores the selection events
            ' raised as rows are added below.
            isInLoad = True

            DgvFirmen.Rows.Clear()
            DgvTSEIP.Rows.Clear()

            ' Nine numbered rows must exist before SetInitValue runs, because it writes company n
            ' into row n-1 of DgvTSEIP by index.
            For i As Integer = 1 To 9
                DgvTSEIP.Rows.Add(i.ToString)
            Next

            ' Blank or whitespace-only entries are skipped, so DgvFirmen lists only configured
            ' companies, in ascending order, and may have gaps. For example, only entries 1 and 3
            ' set gives two rows, "1" and "3".
            If TSERemoteFirma_1.Trim <> "" Then SetInitValue("1", TSERemoteFirma_1)
            If TSERemoteFirma_2.Trim <> "" Then SetInitValue("2", TSERemoteFirma_2)
            If TSERemoteFirma_3.Trim <> "" Then SetInitValue("3", TSERemoteFirma_3)
            If TSERemoteFirma_4.Trim <> "" Then SetInitValue("4", TSERemoteFirma_4)
            If TSERemoteFirma_5.Trim <> "" Then SetInitValue("5", TSERemoteFirma_5)
            If TSERemoteFirma_6.Trim <> "" Then SetInitValue("6", TSERemoteFirma_6)
            If TSERemoteFirma_7.Trim <> "" Then SetInitValue("7", TSERemoteFirma_7)
            If TSERemoteFirma_8.Trim <> "" Then SetInitValue("8", TSERemoteFirma_8)
            If TSERemoteFirma_9.Trim <> "" Then SetInitValue("9", TSERemoteFirma_9)

            ' Whatever value ReadExeConfig read for TSEEncrypted, it is overwritten here, so the
            ' checkbox always shows encryption as on and cannot be changed.
            TSEIsEncrypted = True

            chkSSLSecure.Checked = TSEIsEncrypted
            chkSSLSecure.Enabled = False

            ' isInLoad is cleared before row 0 is selected so that this selection does reach
            ' DgvFirmen_SelectionChanged and loads the first company's settings into the fields.
            DgvFirmen.ClearSelection()
            isInLoad = False

            Try
                If DgvFirmen.Rows.Count > 0 Then
                    DgvFirmen.Rows(0).Selected = True
                Else
                    MessageBox.Show("Es sind keine Einstellungen vorhanden!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch ex As Exception
                MessageBox.Show("Es sind keine Einstellungen vorhanden!" + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' Suggests an export file name built from the current local time as a 14-digit
            ' timestamp (year, month, day, hour, minute, second), so repeated exports get distinct
            ' names.
            ExportAllFileNameTextBox.Text = "TSE-" + Format(Now, "yyyyMMddHHmmss") + ".tar"

            ' Builds the NLog configuration in code from the TSELogfileName and TSELogfileLayout
            ' values read from the config file. This replaces any configuration NLog loaded
            ' itself, and it sends every level from Debug to Fatal from every logger to the one
            ' file target.
            config = New LoggingConfiguration()
            logfile = New FileTarget("logfile")
            logfile.FileName = TSELogfileName
            logfile.Layout = TSELogfileLayout
            ' With KeepFileOpen False, the log file is opened per write rather than held open.
            ' CreateDirs lets a log path in a not-yet-existing folder work.
            logfile.KeepFileOpen = False
            logfile.NetworkWrites = True
            logfile.CreateDirs = True
            config.AddRule(LogLevel.Debug, LogLevel.Fatal, logfile, "*")
            LogManager.Configuration = config

            ' Both handlers are removed again in FrmVerwaltungTSE_FormClosing. Log output and
            ' device events from the send/receive layer reach this form only through these two
            ' events.
            SendReceive = New TSESendReceive

            AddHandler SendReceive.WriteProto, AddressOf WriteProtokoll
            AddHandler SendReceive.CheckEvents, AddressOf CheckTSEEvents

            ' The export worker may report progress but cannot be cancelled. Its result texts are
            ' reset to empty before any export runs.
            BackWorkExport.WorkerReportsProgress = True
            BackWorkExport.WorkerSupportsCancellation = False

            ExportRetMessage = ""
            ExportDeleteRetMessage = ""

            AddHandler BackWorkExport.DoWork, AddressOf BackworkExport_DoWork
            AddHandler BackWorkExport.ProgressChanged, AddressOf BackWorkExport_ProgressChanged
            AddHandler BackWorkExport.RunWorkerCompleted, AddressOf BackWorkExport_RunWorkerCompleted

        Catch ex As Exception
            MessageBox.Show("Beim Aufruf des Programms ist ein Fehler aufgetreten!" + vbNewLine +
                            ex.Message + "Das Programm wird beendet!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

    End Sub

    ''' <summary>
    ''' Parses one entry of the form
    ''' "address;port;adminPW;timeAdminPW;defaultClient;registeredClients" for company key firma
    ''' ("1" to "9"). It stores the result in HashSettings and in both grids. For example,
    ''' "hostA;9000;p1;p2;C1;C1,C2" gives IPAdress "hostA", Port "9000" and RegisteredClients
    ''' "C1,C2".
    ''' </summary>
    Private Sub SetInitValue(firma As String, setString As String)
        Try
            Dim SepChar As Char() = {";"c}
            Dim settingFields As String()
            Dim tsesetting As TSESettings
            Dim i As Integer

            ' firma is used both as the HashSettings key and, minus one, as the DgvTSEIP row index
            ' (0 to 8); a non-numeric key makes CInt throw, which ends up in the Catch below.
            i = CInt(firma) - 1
            ' RemoveEmptyEntries drops empty fields before positions are counted. So
            ' "hostA;9000;p1;;C1;C1,C2" has only five fields and is ignored, and with an extra
            ' field later on, an empty one shifts the rest one position left.
            settingFields = setString.Split(SepChar, StringSplitOptions.RemoveEmptyEntries)
            ' Entries with fewer than six non-empty fields are skipped without any message; fields
            ' after the sixth are ignored.
            If settingFields.Length > 5 Then
                tsesetting = New TSESettings

                tsesetting.IPAdress = settingFields(0)
                tsesetting.Port = settingFields(1)
                tsesetting.AdminPW = settingFields(2)
                tsesetting.TimeAdminPW = settingFields(3)
                tsesetting.DefaultClient = settingFields(4)
                tsesetting.RegisteredClients = settingFields(5)

                HashSettings.Add(firma, tsesetting)

                DgvFirmen.Rows.Add(firma, settingFields(0), settingFields(1))
                DgvTSEIP.Rows(i).SetValues(firma, settingFields(0), settingFields(1))
            End If
            ' Reset after every call, so filling the table at load is not counted as a change and
            ' does not trigger a save on close.
            HashSettings.HasChanges = False
        Catch ex As Exception
            ' The error is logged and, through WriteProtokoll's ERROR level, also shown as a
            ' message box; loading continues with the next company.
            WriteProtokoll("ERROR", "Beim Initialisieren des Programms ist ein Fehler aufgetreten - " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Entering a text contained in benu shows the Setup and Init tabs again; any other input,
    ''' including an empty or cancelled dialog, leaves the tabs unchanged.
    ''' </summary>
    Private Sub TsmCtrlAltF1_Click(sender As Object, e As EventArgs) Handles TsmCtrlAltF1.Click
        Dim pwd As String
        pwd = InputBox("Passwort:", "Passwort", "")
        If Array.IndexOf(benu, pwd) > -1 Then
            TabKFZTSE.TabPages.AddRange(New TabPage() {TabSetup, TabInit})
        End If
    End Sub

    ''' <summary>
    ''' Hides the Setup and Init tabs again; the Contains checks keep this from doing anything when
    ''' they are already hidden.
    ''' </summary>
    Private Sub TsmCtrlAltF2_Click(sender As Object, e As EventArgs) Handles TsmCtrlAltF2.Click
        If TabKFZTSE.Contains(TabSetup) Then TabKFZTSE.TabPages.Remove(TabSetup)
        If TabKFZTSE.Contains(TabInit) Then TabKFZTSE.TabPages.Remove(TabInit)
    End Sub

    ''' <summary>
    ''' Cancelling every opening keeps this context menu from ever being displayed.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Looks in the "Daten" subfolder of the program folder first and in the program folder itself
    ''' second, and reads only the first file found. It returns False when neither exists, when
    ''' ReadExeConfig fails, or on any exception.
    ''' </summary>
    Private Function GetMyConfig() As Boolean
        Dim ret As Boolean = True
        Dim aConfigFile As String
        Try
            aConfigFile = Path.Combine(Application.StartupPath(), "Daten", "KFZTSE.exe.config")
            If System.IO.File.Exists(aConfigFile) Then
                ret = ReadExeConfig(aConfigFile)
                If ret = False Then
                    MeldungenTextBox.AppendText("Fehlerhafte Konfiguration!" + vbNewLine)
                End If
                ' The path is reported even when reading failed, so the message box shows which
                ' file was rejected.
                MeldungenTextBox.AppendText("Konfigurationdatei: " + aConfigFile + vbNewLine)
            Else
                aConfigFile = Path.Combine(Application.StartupPath(), "KFZTSE.exe.config")
                If System.IO.File.Exists(aConfigFile) Then
                    ret = ReadExeConfig(aConfigFile)
                    If ret = False Then
                        MeldungenTextBox.AppendText("Fehlerhafte Konfiguration!" + vbNewLine)
                    End If
                    MeldungenTextBox.AppendText("Konfigurationdatei: " + aConfigFile + vbNewLine)
                Else
                    ret = False
                    MeldungenTextBox.AppendText("Fehlerhafte Konfiguration!" + vbNewLine)
                    MeldungenTextBox.AppendText("Konfigurationsdatei KFZTSE.exe.config fehlt!" + vbNewLine)
                End If
            End If
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Reads each known setting from the applicationSettings section by XPath. A setting that is
    ''' missing leaves its field at the value it already had; any exception while opening or parsing
    ''' the file makes the result False.
    ''' </summary>
    Private Function ReadExeConfig(execfg As String) As Boolean
        Dim ret As Boolean = True
        Try
            Dim xmldConfig As New XmlDocument()
            Dim xmlnSection As XmlNode
            ' Opening the file for reading first makes a missing or locked file fail here into the
            ' Catch. The stream is closed before XmlDocument.Load opens the file again by path.
            Dim xmlStream As System.IO.FileStream = New System.IO.FileStream(execfg, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            If xmlStream.CanRead Then
                xmlStream.Close()
                xmldConfig.Load(execfg)

                ' The XPath matches setting elements by their name attribute under the
                ' KFZTSE.My.MySettings section and takes the text of their value child.
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_1" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_1 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_2" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_2 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_3" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_3 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_4" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_4 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_5" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_5 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_6" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_6 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_7" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_7 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_8" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_8 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSERemoteFirma_9" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSERemoteFirma_9 = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSELogfileName" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSELogfileName = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSELogfileLayout" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    TSELogfileLayout = xmlnSection.InnerText
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSEEncrypted" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    ' Only the text "true" after lowercasing and trimming counts as True; any
                    ' other value, such as "yes" or "1", sets the flag to False.
                    If xmlnSection.InnerText.ToLower.Trim = "true" Then
                        TSEIsEncrypted = True
                    Else
                        TSEIsEncrypted = False
                    End If
                End If
                xmlnSection = xmldConfig.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=" + Chr(34) + "TSEDevelopStick" + Chr(34) + "]/value")
                If Not IsNothing(xmlnSection) Then
                    If xmlnSection.InnerText.ToLower.Trim = "true" Then
                        TSEDevelopStick = True
                    Else
                        TSEDevelopStick = False
                    End If
                End If
            Else
                xmlStream.Close()
                ret = False
            End If

        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    Private Sub DgvFirmen_SelectionChanged(sender As Object, e As EventArgs) Handles DgvFirmen.SelectionChanged
        ' Rows added while the grids are filled at load can raise this before their cells hold values,
        ' and a click raises it once with the old row deselected and no row selected yet.
        If isInLoad OrElse DgvFirmen.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim firma As String

            Dim SepChar As Char() = {","c}

            firma = CType(DgvFirmen.SelectedRows(0).Cells(0).Value, String)

            ' A company key not found in HashSettings leaves all fields and TSEIPAddress/TSEPort
            ' as they were.
            If HashSettings.ContainsKey(firma) Then

                Dim tsesetting As TSESettings
                Dim arrRegClient As String()

                tsesetting = CType(HashSettings.Item(firma), TSESettings)

                TSEIPAddress = tsesetting.IPAdress
                ' A port that is not numeric becomes 0 rather than raising an error, and the label
                ' then shows port 0.
                If IsNumeric(tsesetting.Port) Then
                    TSEPort = CInt(tsesetting.Port)
                Else
                    TSEPort = 0
                End If

                TxtOldPasswordAdmin.Text = tsesetting.AdminPW
                TxtOldPasswordTimeAdmin.Text = tsesetting.TimeAdminPW

                TxtDefaultClientID.Text = tsesetting.DefaultClient

                ' RegisteredClients holds the client IDs separated by commas. Empty items are
                ' dropped, so "C1,,C2" gives two rows.
                arrRegClient = tsesetting.RegisteredClients.Split(SepChar, StringSplitOptions.RemoveEmptyEntries)
                ' The client grid is refilled only when at least one client is listed; with none,
                ' it keeps the rows of the previously selected company.
                If arrRegClient.Length > 0 Then
                    DgvClientID.Rows.Clear()
                    For Each aclient As String In arrRegClient
                        ' The grid has the one column ClientID.
                        DgvClientID.Rows.Add(aclient)
                    Next
                End If

                ' For company "2" with "hostA" and port 9000, the label reads "Firma: 2 -
                ' IP-Adresse/-Name und Port: hostA:9000".
                LbLSelectetFirma.Text = "Firma: " + firma + " - IP-Adresse/-Name und Port: " + TSEIPAddress + ":" + CStr(TSEPort)
            End If
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Wechsel der Betriebe ist ein Fehler aufgetreten - " + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Saves only when HashSettings reports changes, then detaches the two event handlers attached
    ''' in FrmVerwaltungTSE_Load. An exception here is logged but does not stop the form from
    ''' closing.
    ''' </summary>
    Private Sub FrmVerwaltungTSE_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If HashSettings.HasChanges Then
                SaveTSESettings()
            End If

            RemoveHandler SendReceive.WriteProto, AddressOf WriteProtokoll
            RemoveHandler SendReceive.CheckEvents, AddressOf CheckTSEEvents
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Beenden des Programms ist ein Fehler aufgetreten - " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every message is appended to the on-screen message box. INFO is logged only; WARN and ERROR
    ''' are logged and also shown as a blocking message box; ERRTAR is logged as an error without a
    ''' dialog; any other level text goes to the text box only.
    ''' </summary>
    Private Sub WriteProtokoll(ByVal Level As String, ByVal message As String)

        MeldungenTextBox.AppendText(Level + " - " + message + vbNewLine)
        Select Case Level
            Case "INFO"
                _log.Info(message)
            Case "WARN"
                _log.Warn(message)
                MessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case "ERROR"
                _log.Error(message)
                MessageBox.Show(message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case "ERRTAR"
                _log.Error(message)
        End Select
    End Sub


    ''' <summary>
    ''' Dispatches one JSON event string by searching its raw text for "Event":"Name",
    ''' case-insensitively and with no whitespace allowed around the colon. The first matching name
    ''' is deserialized into its type and its value shown in the matching text box; events with no
    ''' matching name are ignored.
    ''' </summary>
    Private Sub CheckTSEEvents(ByVal eventStr As String)
        Try
            ' The quotes around the event name keep similar names apart, so "SelfTestStatus" does
            ' not also match inside "PerformSelfTestStart" or "PerformSelfTestEnd".
            If Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "DeviceStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim devstatus As DeviceStatus = JsonConvert.DeserializeObject(Of DeviceStatus)(eventStr)
                TxtDeviceStatusEvent.Text = devstatus.DeviceStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "SelfTestStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim selftstatus As SelfTestStatus = JsonConvert.DeserializeObject(Of SelfTestStatus)(eventStr)
                TxtSelftestStatusEvent.Text = selftstatus.SelfTestStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "MemoryStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim memstatus As MemoryStatus = JsonConvert.DeserializeObject(Of MemoryStatus)(eventStr)
                TxtMemoryStatusEvent.Text = memstatus.MemoryStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "SignatureStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim signstatus As SignatureStatus = JsonConvert.DeserializeObject(Of SignatureStatus)(eventStr)
                TxtSignatureStatusEvent.Text = signstatus.SignatureStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "CertificateStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim certstatus As CertificateStatus = JsonConvert.DeserializeObject(Of CertificateStatus)(eventStr)
                TxtCertificateStatusEvent.Text = certstatus.CertificateStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "ExportStart" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim exportstart As ExportStart = JsonConvert.DeserializeObject(Of ExportStart)(eventStr)
                TxtExportStartStatusEvent.Text = CStr(exportstart.ExportID)
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "ExportProgress" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim exportprogress As ExportProgress = JsonConvert.DeserializeObject(Of ExportProgress)(eventStr)
                TxtExportProgressStatusEvent.Text = CStr(exportprogress.ExportID) + " - " + CStr(exportprogress.Progress)
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "ExportEnd" + Chr(34), RegexOptions.IgnoreCase) Then
                ' The end-of-export event is split further by its "Status" value. Only "ok" stores
                ' the reported Progress as ExportNumBytes, while "error" and "aborted" set it to
                ' 0. Any other status leaves ExportNumBytes and the text box untouched.
                If Regex.IsMatch(eventStr, "" + Chr(34) + "Status" + Chr(34) + ":" + Chr(34) + "ok" + Chr(34), RegexOptions.IgnoreCase) Then
                    Dim exportende As ExportEndOK = JsonConvert.DeserializeObject(Of ExportEndOK)(eventStr)
                    TxtExportEndStatusEvent.Text = exportende.Status + " - " + CStr(exportende.ExportID) + " - " + CStr(exportende.Progress)
                    ExportNumBytes = exportende.Progress
                ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Status" + Chr(34) + ":" + Chr(34) + "error" + Chr(34), RegexOptions.IgnoreCase) Then
                    Dim exportende As ExportEndError = JsonConvert.DeserializeObject(Of ExportEndError)(eventStr)
                    TxtExportEndStatusEvent.Text = exportende.Status + " - " + CStr(exportende.ExportID) + " - " + CStr(exportende.Progress)
                    ExportNumBytes = 0
                ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Status" + Chr(34) + ":" + Chr(34) + "aborted" + Chr(34), RegexOptions.IgnoreCase) Then
                    Dim exportende As ExportEndAbort = JsonConvert.DeserializeObject(Of ExportEndAbort)(eventStr)
                    TxtExportEndStatusEvent.Text = exportende.Status + " - " + CStr(exportende.ExportID) + " - " + CStr(exportende.Progress)
                    ExportNumBytes = 0
                End If
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "ExportRemoveStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim exportremove As ExportRemoveStatus = JsonConvert.DeserializeObject(Of ExportRemoveStatus)(eventStr)
                TxtExportRemoveStatusEvent.Text = exportremove.ExportRemoveMode
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "ExportDataStatus" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim exportdata As ExportDataStatus = JsonConvert.DeserializeObject(Of ExportDataStatus)(eventStr)
                TxtExportDataStatusEvent.Text = exportdata.ExportDataStatus
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "PerformSelfTestStart" + Chr(34), RegexOptions.IgnoreCase) Then
                Dim selftstart As PerformSelfTestStart = JsonConvert.DeserializeObject(Of PerformSelfTestStart)(eventStr)
                TxtSelfTestStartStatusEvent.Text = selftstart.SelfTestID
            ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Event" + Chr(34) + ":" + Chr(34) + "PerformSelfTestEnd" + Chr(34), RegexOptions.IgnoreCase) Then
                ' A finished self-test, ok or error, clears the self-test status field, so a stale
                ' running status is not left on screen; any other status changes nothing.
                If Regex.IsMatch(eventStr, "" + Chr(34) + "Status" + Chr(34) + ":" + Chr(34) + "ok" + Chr(34), RegexOptions.IgnoreCase) Then
                    Dim selftend As PerformSelfTestEndOK = JsonConvert.DeserializeObject(Of PerformSelfTestEndOK)(eventStr)
                    TxtSelfTestEndStatusEvent.Text = selftend.Status + " - " + CStr(selftend.SelfTestID)
                    TxtSelftestStatusEvent.Text = ""
                ElseIf Regex.IsMatch(eventStr, "" + Chr(34) + "Status" + Chr(34) + ":" + Chr(34) + "error" + Chr(34), RegexOptions.IgnoreCase) Then
                    Dim selftend As PerformSelfTestEndError = JsonConvert.DeserializeObject(Of PerformSelfTestEndError)(eventStr)
                    TxtSelfTestEndStatusEvent.Text = selftend.Status + " - " + CStr(selftend.SelfTestID)
                    TxtSelftestStatusEvent.Text = ""
                End If
            End If
        Catch ex As Exception
            ' A malformed event that fails to deserialize is reported through WriteProtokoll's
            ' ERROR level, so it also opens a message box.
            WriteProtokoll("ERROR", "CheckTSEEvents: Es ist ein Fehler aufgetreten - " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' SaveTSESettings catches its own exceptions, so the confirmation box appears after it returns
    ''' even when it has already reported an error.
    ''' </summary>
    Private Sub BtnSaveConfig_Click(sender As Object, e As EventArgs) Handles BtnSaveConfig.Click
        Try
            SaveTSESettings()
            MessageBox.Show("Einstellungen gespeichert!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Speichern der Konfiguration ist ein Fehler aufgetreten - " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the settings through WriteExeConfigInit to each config file that exists, in both
    ''' locations, unlike GetMyConfig, which reads only the first one found.
    ''' </summary>
    Private Sub SaveTSESettings()
        Try
            Dim aConfigFile As String

            aConfigFile = Path.Combine(Application.StartupPath(), "Daten", "KFZTSE.exe.config")
            If System.IO.File.Exists(aConfigFile) Then
                WriteExeConfigInit(aConfigFile)
            End If

            aConfigFile = Path.Combine(Application.StartupPath(), "KFZTSE.exe.config")
            If System.IO.File.Exists(aConfigFile) Then
                WriteExeConfigInit(aConfigFile)
            End If

            ' Reading the file back refreshes the fields filled by ReadExeConfig, taking the
            ' "Daten" copy first when both exist. It does not rebuild HashSettings or the grids.
            If Not GetMyConfig() Then
                WriteProtokoll("ERROR", "Beim Speichern der Konfiguration ist ein Fehler aufgetreten")
            End If

            ' The change flag is cleared even when re-reading failed, so closing afterwards does
            ' not save again.
            HashSettings.HasChanges = False
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Speichern der Konfiguration ist ein Fehler aufgetreten - " + ex.Message)
        End Try
    End Sub

End Class
