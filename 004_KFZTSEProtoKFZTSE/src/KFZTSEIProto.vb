' Implements a COM-visible interface that lets a cash register program work with a TSE server
' through JSON commands, with one request per call. TSE_Initialize must run first. It reads the
' server address, port and passwords for the given firm from KFZTSE.exe.config, points NLog at the
' configured log file, creates the TSESendReceive object and subscribes WriteProtokoll and
' CheckTSEEvents to its events. TSE_Begin_Transaction and TSE_Finish_Transaction then build a
' request object, serialize it, send it with SendReceiveTSE and copy the parsed reply into their
' ByRef parameters. While a request runs, the two handlers write into the shared TSEInfo,
' TSEWarning, TSEError and TSEEvent fields; each operation clears these before sending and reads
' them afterwards to set its event text, error text and 0/1 result.
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Imports Newtonsoft.Json

Imports NLog
Imports NLog.Config
Imports NLog.Targets


''' <summary>
''' Die Klasse KFZTSEIProto enthält alle Funktionen für die KFZTSEProto.dll.
''' </summary>
<Guid("AA07CA0F-00AE-4F94-B3EA-132B63C883E5"), ClassInterface(ClassInterfaceType.None)> Public Class KFZTSEIProto
    Implements KFZTSE_IProto
    'Protokollierung.
    Dim config As LoggingConfiguration
    ''' <summary>
    ''' Set only when TSE_Initialize configures logging; the catch block of TSE_Initialize treats a
    ''' non-Nothing value as the sign that logging is active.
    ''' </summary>
    Dim logfile As FileTarget
    ''' <summary>
    ''' Shared by all instances; where its output goes depends on LogManager.Configuration, which
    ''' TSE_Initialize replaces.
    ''' </summary>
    Private Shared ReadOnly _log As Logger = LogManager.GetCurrentClassLogger()
    'KFZTSE Serverkonfiguration.
    Dim SendReceive As KFZTSESendReceive.TSESendReceive = Nothing
    ''' <summary>
    ''' Filled by ReadExeConfig from the firm's semicolon list. They keep these defaults when the
    ''' configuration cannot be read, and TSE_Initialize then stops before using them.
    ''' </summary>
    Dim TSEIPAddress As String = ""
    Dim TSEPort As Integer = 0
    Dim TSEIsEncrypted As Boolean = False
    Dim TSEAdminPW As String = ""
    Dim TSETimeAdminPW As String = ""
    Dim TSELogfileName As String = ""
    Dim TSELogfileLayout As String = ""
    'KFZTSE Response
    Dim TSEInfo As String = ""
    Dim TSEWarning As String = ""
    ''' <summary>
    ''' A non-blank TSEError after a request makes the calling operation return 1. It is set by
    ''' ERROR log messages, by configuration reading and by several TSE status events.
    ''' </summary>
    Dim TSEError As String = ""
    ''' <summary>
    ''' Copied to the caller's event parameter when not blank. Most events overwrite it, while
    ''' "nearfull" warnings append to it.
    ''' </summary>
    Dim TSEEvent As String = ""


    ''' <summary>
    ''' Den von der KFZTSE.exe angeforderten Speicher wieder freigeben
    ''' </summary>
    Public Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, ByVal maximumWorkingSetSize As Integer) As Integer

    ''' <summary>
    ''' Protokollfunktion für die KSC Lib und die KFZTSE Lib
    ''' </summary>
    ''' <param name="Level">Art der Nachricht</param>
    ''' <param name="message">Nachricht</param>
    Private Sub WriteProtokoll(Level As String, message As String)
        ' Only the exact upper-case levels INFO, WARN and ERROR are handled; any other level
        ' string is neither stored nor logged. Each message overwrites the matching field, so only
        ' the last one per level remains until the next operation clears it. Because ERROR sets
        ' TSEError, an error reported through this handler makes the running operation return 1.
        Select Case Level
            Case "INFO"
                TSEInfo = message
                _log.Info(message)
            Case "WARN"
                TSEWarning = message
                _log.Warn(message)
            Case "ERROR"
                TSEError = message
                _log.Error(message)
        End Select

    End Sub

    ''' <summary>
    ''' Event Nachrichten auswerten.
    ''' </summary>
    ''' <param name="eventStr">Event-Nachricht der TSE als JSON String.</param>
    Private Sub CheckTSEEvents(eventStr As String)

        Try
            ' Each branch tests the raw JSON text before parsing. The pattern leaves no room for
            ' spaces, so it only matches compact text such as {"Event":"DeviceStatus",...}. Letter
            ' case is ignored, and the first matching branch decides which reply class is used.
            If Regex.IsMatch(eventStr, """Event"":""DeviceStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.DeviceStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.DeviceStatus)(eventStr)
                ' Status values outside the listed cases leave all fields unchanged. These device
                ' states go to TSEError rather than TSEEvent, so even "connected" makes the
                ' current operation fail. A missing status makes ToLower throw, which the outer
                ' catch turns into an ERROR entry.
                Select Case reply.DeviceStatus.ToLower
                    Case "error"
                        TSEError = "DeviceStatus: Es ist ein Fehler aufgetreten! Bitte prüfen!"
                    Case "disconnected"
                        TSEError = "DeviceStatus: Die TSE Hardware ist nicht angeschlossen! Es wird versucht, eine Verbindung aufzubauen!"
                    Case "connected"
                        TSEError = "DeviceStatus: Die TSE Hardware ist verbunden aber noch nicht bereit!"
                    Case "fwupdate"
                        TSEError = "DeviceStatus: Zurzeit wird ein Firmware-Update durchgeführt! Die TSE Hardware ist nicht bereit!"
                End Select
            ElseIf Regex.IsMatch(eventStr, """Event"":""SelfTestStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.SelfTestStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.SelfTestStatus)(eventStr)
                ' As with DeviceStatus, every listed self-test state, including "busy", is
                ' reported as an error.
                Select Case reply.SelfTestStatus.ToLower
                    Case "error"
                        TSEError = "SelfTestStatus: Es ist ein Fehler aufgetreten! Bitte prüfen!"
                    Case "needed"
                        TSEError = "SelfTestStatus: Die TSE Hardware ist braucht einen Selbsttest! Bitte prüfen!"
                    Case "busy"
                        TSEError = "SelfTestStatus: Die TSE Hardware befindet sich im Selbsttest!"
                    Case "n/a"
                        TSEError = "SelfTestStatus: Der Status kann nicht ermittelt werden!"
                End Select
            ElseIf Regex.IsMatch(eventStr, """Event"":""MemoryStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.MemoryStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.MemoryStatus)(eventStr)
                Select Case reply.MemoryStatus.ToLower
                    Case "nearfull"
                        ' A "nearfull" warning is appended to whatever TSEEvent already holds, so
                        ' several warnings during one request are joined without a separator.
                        ' "n/a" replaces the text instead.
                        TSEEvent &= "MemoryStatus: Die TSE Hardware ist fast voll und sollte demnächst ausgetauscht werden!"
                    Case "full"
                        ' A full memory counts as an error, unlike the near-full warning, which is
                        ' only an event.
                        TSEError = "MemoryStatus: Die TSE Hardware ist voll! Alle Daten müssen zuerst exportiert und anschiessend gelöscht werden!"
                    Case "n/a"
                        TSEEvent = "MemoryStatus: Der Status kann nicht ermittelt werden!"
                End Select
            ElseIf Regex.IsMatch(eventStr, """Event"":""SignatureStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.SignatureStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.SignatureStatus)(eventStr)
                Select Case reply.SignatureStatus.ToLower
                    Case "nearfull"
                        TSEEvent &= "SignatureStatus: Die TSE Hardware ist fast voll und sollte demnächst ausgetauscht werden!"
                    Case "full"
                        TSEError = "SignatureStatus: Die TSE Hardware ist voll! Die TSE muss ausgetauscht werden!"
                    Case "n/a"
                        TSEEvent = "SignatureStatus: Der Status kann nicht ermittelt werden!"
                End Select
            ElseIf Regex.IsMatch(eventStr, """Event"":""CertificateStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.CertificateStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.CertificateStatus)(eventStr)
                Select Case reply.CertificateStatus.ToLower
                    Case "nearfull"
                        TSEEvent &= "CertificateStatus: Die TSE Hardware ist fast voll und sollte demnächst ausgetauscht werden!"
                    Case "full"
                        TSEError = "CertificateStatus: Die TSE Hardware ist voll! Die TSE muss ausgetauscht werden!"
                    Case "n/a"
                        TSEEvent = "CertificateStatus: Der Status kann nicht ermittelt werden!"
                End Select
            ElseIf Regex.IsMatch(eventStr, """Event"":""ExportStart""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.ExportStart = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportStart)(eventStr)
                ' Export events only record their ID and progress text in TSEEvent. When several
                ' arrive during one request, the caller sees only the last one.
                TSEEvent = "ExportStart:" & reply.ExportID
            ElseIf Regex.IsMatch(eventStr, """Event"":""ExportProgress""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.ExportProgress = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportProgress)(eventStr)
                TSEEvent = "ExportProgress:" & reply.ExportID & " - " & reply.Progress
            ElseIf Regex.IsMatch(eventStr, """Event"":""ExportEnd""", RegexOptions.IgnoreCase) Then
                ' The end status is found by a second text match. Statuses other than ok, error
                ' and aborted leave TSEEvent unchanged.
                If Regex.IsMatch(eventStr, """Status"":""ok""", RegexOptions.IgnoreCase) Then
                    Dim endReply As KFZTSEJson.ExportEndOK = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportEndOK)(eventStr)
                    TSEEvent = "ExportEndOK:" & endReply.ExportID & " - " & endReply.Status & " - " & endReply.Progress
                ElseIf Regex.IsMatch(eventStr, """Status"":""error""", RegexOptions.IgnoreCase) Then
                    Dim endReply As KFZTSEJson.ExportEndError = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportEndError)(eventStr)
                    TSEEvent = "ExportEndError:" & endReply.ExportID & " - " & endReply.Status & " - " & endReply.Progress
                ElseIf Regex.IsMatch(eventStr, """Status"":""aborted""", RegexOptions.IgnoreCase) Then
                    Dim endReply As KFZTSEJson.ExportEndAbort = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportEndAbort)(eventStr)
                    TSEEvent = "ExportEndAbortet:" & endReply.ExportID & " - " & endReply.Status & " - " & endReply.Progress
                End If
            ElseIf Regex.IsMatch(eventStr, """Event"":""ExportRemoveStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.ExportRemoveStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportRemoveStatus)(eventStr)
                TSEEvent = "ExportRemoveStatus:" & reply.ExportRemoveMode
            ElseIf Regex.IsMatch(eventStr, """Event"":""ExportDataStatus""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.ExportDataStatus = JsonConvert.DeserializeObject(Of KFZTSEJson.ExportDataStatus)(eventStr)
                TSEEvent = "ExportDataStatus:" & reply.ExportDataStatus
            ElseIf Regex.IsMatch(eventStr, """Event"":""PerformSelfTestStart""", RegexOptions.IgnoreCase) Then
                Dim reply As KFZTSEJson.PerformSelfTestStart = JsonConvert.DeserializeObject(Of KFZTSEJson.PerformSelfTestStart)(eventStr)
                TSEEvent = "PerformSelfTestStart:" & reply.SelfTestID
            ElseIf Regex.IsMatch(eventStr, """Event"":""PerformSelfTestEnd""", RegexOptions.IgnoreCase) Then
                ' A self-test end whose status is neither ok nor error is ignored.
                If Regex.IsMatch(eventStr, """Status"":""ok""", RegexOptions.IgnoreCase) Then
                    Dim reply As KFZTSEJson.PerformSelfTestEndOK = JsonConvert.DeserializeObject(Of KFZTSEJson.PerformSelfTestEndOK)(eventStr)
                    TSEEvent = "PerformSelfTestEndOK: " & reply.SelfTestID
                ElseIf Regex.IsMatch(eventStr, """Status"":""error""", RegexOptions.IgnoreCase) Then
                    Dim reply As KFZTSEJson.PerformSelfTestEndError = JsonConvert.DeserializeObject(Of KFZTSEJson.PerformSelfTestEndError)(eventStr)
                    TSEEvent = "PerformSelfTestEndError: " & reply.SelfTestID & " - " & reply.Code & " - " & reply.Desc
                End If
            End If

        Catch ex As Exception
            ' Parse failures go through WriteProtokoll, which also sets TSEError, so a malformed
            ' event makes the surrounding TSE operation return 1.
            Call WriteProtokoll("ERROR", "CheckTSEEvents: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Konfiguration lesen, Protokollierung starten und die Verbindung zur TSE prüfen.
    ''' </summary>
    ''' <param name="TSE_Init_Firma">Firmennummer.</param>
    ''' <param name="TSE_Init_KassenNr">Kassennummer.</param>
    ''' <param name="TSE_Init_Status">Status der TSE ("ok" wenn die TSE erreichbar ist).</param>
    ''' <param name="TSE_Init_Event">Text mit der letzten Event-Nachricht von der KFZ TSE.</param>
    ''' <param name="TSE_Init_Error">Text mit der letzten Fehler-Nachricht von der KFZ TSE.</param>
    ''' <returns>0 == Alles ist OK!, 1 == Es ist etwas schiefgelaufen!</returns>
    Public Function TSE_Initialize(ByRef TSE_Init_Firma As Integer, ByRef TSE_Init_KassenNr As Integer, ByRef TSE_Init_Status As String, ByRef TSE_Init_Event As String, ByRef TSE_Init_Error As String) As Integer Implements KFZTSE_IProto.TSE_Initialize

        ' Stays 0 unless a configuration, parse or TSE error is found; the ByRef parameters carry
        ' the details back to the caller.
        Dim result As Integer = 0

        Try
            ' Cleared first because GetMyConfig reports problems only by writing TSEError, which
            ' is checked right after the call.
            TSEError = ""
            'Die Konfigurationsdatei lesen.
            GetMyConfig(TSE_Init_Firma)

            ' With a bad configuration, logging is not set up and no connection is attempted.
            ' SendReceive also stays Nothing unless an earlier call created it, so later
            ' transaction calls end in their catch blocks.
            If TSEError.Trim <> "" Then
                TSE_Init_Status = "notok"
                TSE_Init_Error = TSEError
                result = 1
            Else
                'Protokollierung starten.
                config = New LoggingConfiguration()
                ' Builds a new NLog file target from the configured name and layout. KeepFileOpen
                ' False makes NLog open the file for each write instead of holding it, and
                ' CreateDirs creates missing folders.
                logfile = New FileTarget("logfile")
                logfile.FileName = TSELogfileName
                logfile.Layout = TSELogfileLayout
                logfile.KeepFileOpen = False
                logfile.NetworkWrites = True
                logfile.CreateDirs = True
                ' Every level from Debug to Fatal, for every logger name, is written to this file.
                config.AddRule(LogLevel.Debug, LogLevel.Fatal, logfile, "*")

                ' Assigning LogManager.Configuration replaces the process-wide NLog setup, so the
                ' change also affects the shared _log and any other logger in the process.
                LogManager.Configuration = config

                'SendReceive starten
                SendReceive = New KFZTSESendReceive.TSESendReceive

                'Events abonnieren
                AddHandler SendReceive.WriteProto, AddressOf WriteProtokoll
                ' Both handlers must be attached before the first SendReceiveTSE call, because
                ' they are how the sender passes log messages and TSE events back into the shared
                ' status fields.
                AddHandler SendReceive.CheckEvents, AddressOf CheckTSEEvents

                ' This goes through WriteProtokoll and therefore also sets TSEInfo; the fields are
                ' cleared again just before the request.
                Call WriteProtokoll("INFO", "IP: " & TSEIPAddress & " Port: " & TSEPort)

                Dim request As String
                Dim requestData As New KFZTSEJson.PingPongTSERequest()

                ' PingPong serves as a reachability test; the reply's Status becomes
                ' TSE_Init_Status.
                requestData.Command = "PingPong"

                'JSON Objekt als JSON String aufbereiten.
                Dim settings As New JsonSerializerSettings
                settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                settings.Formatting = Newtonsoft.Json.Formatting.None

                request = JsonConvert.SerializeObject(requestData, settings)

                TSEInfo = ""
                TSEWarning = ""
                TSEError = ""
                TSEEvent = ""
                ' No client request is sent during initialization, hence the empty fourth
                ' argument; the command name is passed separately.
                Dim returnStr As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, request, "", requestData.Command)

                ' A blank reply skips parsing. TSE_Init_Status then keeps the value the caller
                ' passed in, and the result depends only on TSEError.
                If returnStr.Trim <> "" Then

                    'JSON Objekt als JSON String aufbereiten.
                    settings.Formatting = Newtonsoft.Json.Formatting.Indented

                    Try
                        Dim reply As KFZTSEJson.PingPongTSEResponse = JsonConvert.DeserializeObject(Of KFZTSEJson.PingPongTSEResponse)(returnStr)
                        ' Lower-casing turns a reply such as "OK" into "ok", the documented
                        ' success value.
                        TSE_Init_Status = reply.Status.ToLower
                    Catch ex As Exception
                        Call WriteProtokoll("ERROR", "Protokollierung starten: Es ist ein Fehler aufgetreten - " & ex.Message)
                        TSE_Init_Error = ex.Message
                        result = 1
                    End Try

                End If

                ' Event and error texts are copied only when not blank; otherwise the caller's
                ' previous contents stay in place.
                If TSEEvent.Trim <> "" Then
                    TSE_Init_Event = TSEEvent
                End If

                If TSEError.Trim <> "" Then
                    TSE_Init_Error = TSEError
                    result = 1
                End If

                ' Each operation disconnects after its exchange, so no connection is kept between
                ' calls.
                Call SendReceive.DisconnectTSE()

            End If


        Catch ex As Exception
            ' A non-Nothing logfile shows that logging was configured, so only then is the
            ' exception written to the log.
            If Not logfile Is Nothing Then
                Call WriteProtokoll("ERROR", "Protokollierung starten: Es ist ein Fehler aufgetreten - " & ex.Message)
            End If
            TSE_Init_Error = ex.Message
            result = 1

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Die Konfigurationsdatei KFZTSE.exe.config suchen und lesen.
    ''' </summary>
    ''' <param name="firma">Firmennummer: 1-9</param>
    Private Sub GetMyConfig(firma As Integer)
        Try
            ' The search starts from the folder of this assembly, not the current working
            ' directory: first its Daten subfolder, then the folder itself.
            Dim dirPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Dim execfg As String = Path.Combine(dirPath, "Daten", "KFZTSE.exe.config")
            If File.Exists(execfg) Then
                ReadExeConfig(execfg, firma)
            Else
                execfg = Path.Combine(dirPath, "KFZTSE.exe.config")
                If File.Exists(execfg) Then
                    ReadExeConfig(execfg, firma)
                Else
                    TSEError = "Die Konfigurationsdatei KFZTSE.exe.config kann nicht gefunden werden!"
                End If
            End If

        Catch ex As Exception
            TSEError = "Beim Lesen der Konfiguration ist ein Fehler aufgetreten - " & ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Die Standardkonfiguration für die KFZ TSE lesen.
    ''' </summary>
    ''' <param name="execfg">Konfigurationsdateiname.</param>
    ''' <param name="firma">Firmennummer: 1-9</param>
    Private Sub ReadExeConfig(execfg As String, firma As Integer)
        Try

            Dim configXml As New XmlDocument
            Dim tseServer As XmlNode
            ' The stream is opened only to test read access and is closed again before
            ' XmlDocument.Load reads the file by name. A missing or locked file makes this
            ' constructor throw, which lands in the catch.
            Dim fs As New FileStream(execfg, FileMode.Open, FileAccess.Read)
            ' Read access is allowed
            If fs.CanRead Then
                fs.Close()


                'XML Dokument laden
                configXml.Load(execfg)

                'TSE Konfiguration lesen: IP;Port;AdminPW;TimeAdminPW|Tage 
                Select Case firma
                    ' Each firm number from 1 to 9 selects its own TSERemoteFirma_n setting. Any
                    ' other number leaves tseServer Nothing, which is reported as an invalid file.
                    Case 1
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_1""]/value")
                    Case 2
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_2""]/value")
                    Case 3
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_3""]/value")
                    Case 4
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_4""]/value")
                    Case 5
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_5""]/value")
                    Case 6
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_6""]/value")
                    Case 7
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_7""]/value")
                    Case 8
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_8""]/value")
                    Case 9
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_9""]/value")
                End Select


                'Wenn eine TSE Konfiguration gelesen wurde.
                If Not tseServer Is Nothing Then
                    ' RemoveEmptyEntries drops empty fields, so an empty value between two
                    ' semicolons shifts all later values one position forward.
                    Dim tseServerParams() As String = tseServer.InnerText.Split(New Char() {";"c}, System.StringSplitOptions.RemoveEmptyEntries)

                    ' At least six fields are required, although only the first four are read
                    ' here. For example, "host;9000;a;b;c;d" passes, while "host;9000;a;b" is
                    ' rejected as invalid.
                    If (tseServerParams.Length > 5) Then
                        TSEIPAddress = tseServerParams(0)
                        ' A non-numeric port makes CInt throw, which the catch reports as a
                        ' configuration error.
                        TSEPort = CInt(tseServerParams(1))
                        TSEAdminPW = tseServerParams(2)
                        TSETimeAdminPW = tseServerParams(3)

                        ' A missing TSELogfileName or TSELogfileLayout setting leaves tseServer
                        ' Nothing, and reading InnerText then throws into the catch below.
                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSELogfileName""]/value")
                        TSELogfileName = tseServer.InnerText

                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSELogfileLayout""]/value")
                        TSELogfileLayout = tseServer.InnerText

                        tseServer = configXml.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSEEncrypted""]/value")
                        TSEIsEncrypted = True

                    Else
                        TSEError = "Die Konfigurationsdatei " & execfg & " ist ungültig!"
                    End If
                Else
                    TSEError = "Die Konfigurationsdatei " & execfg & " ist ungültig!"
                End If
            Else
                fs.Close()
                TSEError = "Die Konfigurationsdatei " & execfg & " kann nicht gelesen werden!"

            End If

        Catch ex As Exception
            ' Every failure is reported through TSEError instead of an exception, because
            ' TSE_Initialize checks only that field.
            TSEError = "Beim Lesen der Konfiguration ist ein Fehler aufgetreten - " & ex.Message
        End Try

    End Sub


    ''' <summary>
    ''' Verbindung zur TSE wieder beenden.
    ''' </summary>
    ''' <returns>0 == Alles ist OK!, 1 == Es ist etwas schiefgelaufen!</returns>
    Public Function TSE_Close(ByRef TSE_Close_Error As String) As Integer Implements KFZTSE_IProto.TSE_Close

        Dim result As Integer = 0

        ' RemoveHandler needs SendReceive to exist. If TSE_Initialize has not created it, the call
        ' throws and TSE_Close returns 1.
        Try

            'Events kündigen.
            RemoveHandler SendReceive.WriteProto, AddressOf WriteProtokoll
            RemoveHandler SendReceive.CheckEvents, AddressOf CheckTSEEvents

            ' No disconnect is sent here, since every operation already disconnects after its own
            ' request.
            SendReceive = Nothing

            ' Clearing these fields only drops this object's references; the NLog configuration
            ' assigned to LogManager stays active.
            config = Nothing
            logfile = Nothing

            FlushMemory()

        Catch ex As Exception
            Call WriteProtokoll("ERROR", "Protokollierung beenden: Es ist ein Fehler aufgetreten - " & ex.Message)
            ' WriteProtokoll has just put the error message into TSEError, so TSE_Close_Error
            ' receives that same text.
            TSE_Close_Error = TSEError
            result = 1

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Den allozierten Speicher freigeben
    ''' </summary>
    Public Sub FlushMemory()

        ' Collecting, waiting for finalizers and collecting again also frees objects that only
        ' become unreachable once their finalizers have run.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            ' Passing -1 for both sizes asks Windows to trim the process working set; the call is
            ' made only on NT-based platforms.
            SetProcessWorkingSetSize(System.Diagnostics.Process.GetCurrentProcess().Handle, -1, -1)
        End If

    End Sub

    ''' <summary>
    ''' Mit der TSE Verbindung aufbauen und Transaktionsnummer anfordern.
    ''' </summary>
    ''' <param name="TSE_Begin_Firma">Firmennummer.</param>
    ''' <param name="TSE_Begin_KassenNr">Kassennummer.</param>
    ''' <param name="TSE_Begin_TransactionNumber">Transaktionsnummer.</param>
    ''' <param name="TSE_Begin_SerialNumber">Seriennummer.</param>
    ''' <param name="TSE_Begin_SignatureCounter">Signaturzähler.</param>
    ''' <param name="TSE_Begin_Signatur">Signatur.</param>
    ''' <param name="TSE_Begin_LogTime">Zeit.</param>
    ''' <param name="TSE_Begin_Event">Text mit der letzten Event-Nachricht von der KFZ TSE.</param>
    ''' <param name="TSE_Begin_Error">Text mit der letzten Fehler-Nachricht von der KFZ TSE.</param>
    ''' <returns>0 == Alles ist OK!, 1 == Es ist etwas schiefgelaufen!</returns>
    Public Function TSE_Begin_Transaction(ByRef TSE_Begin_Firma As Integer, ByRef TSE_Begin_KassenNr As Integer, ByRef TSE_Begin_TransactionNumber As Integer, ByRef TSE_Begin_SerialNumber As String, ByRef TSE_Begin_SignatureCounter As Integer, ByRef TSE_Begin_Signatur As String, ByRef TSE_Begin_LogTime As String, ByRef TSE_Begin_Event As String, ByRef TSE_Begin_Error As String) As Integer Implements KFZTSE_IProto.TSE_Begin_Transaction

        Dim result As Integer = 0

        Try

            'Transaktionsnummer anfordern.
            Dim request As String
            Dim clientRequest As String

            'JSON Objekt als JSON String aufbereiten.
            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            settings.Formatting = Newtonsoft.Json.Formatting.None

            ' The SetDefaultClientID request is prepared in advance and passed to SendReceiveTSE
            ' together with the main request. The client ID is the firm number followed by the
            ' register number as text; for example, firm 3 and register 7 give "37".
            clientRequest = JsonConvert.SerializeObject(New KFZTSEJson.SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TSE_Begin_Firma.ToString & TSE_Begin_KassenNr.ToString
            }, settings)


            ' The time-admin password is sent as Base64 of its UTF-8 bytes; "abc", for example,
            ' becomes "YWJj".
            Dim timeAdminPW() As Byte = Text.Encoding.UTF8.GetBytes(TSETimeAdminPW)

            Dim requestData As New KFZTSEJson.StartTransactionRequest()

            requestData.Command = "StartTransaction"
            requestData.Typ = "Kassenbeleg-V1"
            requestData.ClientID = TSE_Begin_Firma.ToString & TSE_Begin_KassenNr.ToString
            ' The start request carries no receipt data; the amounts are sent later by
            ' TSE_Finish_Transaction.
            requestData.Data = ""
            requestData.Password = Convert.ToBase64String(timeAdminPW)

            Dim returnStr As String

            'Bei einigen TSE-Chips muss vor dem Start einer Transaktion die Systemzeit erneut gestellt werden.
            Do

                ' The request is serialized inside the loop, so every repetition sends the same
                ' StartTransaction request again.
                request = JsonConvert.SerializeObject(requestData, settings)
                TSEInfo = ""
                TSEWarning = ""
                TSEError = ""
                TSEEvent = ""
                returnStr = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, request, clientRequest, requestData.Command)

                ' A blank reply leaves the output parameters unchanged, and the result then
                ' depends only on whether TSEError was set.
                If returnStr.Trim <> "" Then
                    ' When the TSE first needs its clock set, SendReceiveTSE returns the plain
                    ' text "UpdateTimeRequested" instead of JSON, and that reply is not parsed.
                    If returnStr <> "UpdateTimeRequested" Then

                        'JSON Objekt als JSON String aufbereiten.
                        settings.Formatting = Newtonsoft.Json.Formatting.Indented

                        Try
                            Dim reply As KFZTSEJson.StartTransactionResponse = JsonConvert.DeserializeObject(Of KFZTSEJson.StartTransactionResponse)(returnStr)

                            TSE_Begin_TransactionNumber = reply.TransactionNumber
                            TSE_Begin_SerialNumber = reply.SerialNumber
                            TSE_Begin_SignatureCounter = reply.SignatureCounter
                            TSE_Begin_Signatur = reply.Signature
                            TSE_Begin_LogTime = reply.LogTime

                        Catch ex As Exception
                            Call WriteProtokoll("ERROR", "Begin Transaction: Es ist ein Fehler aufgetreten - " & ex.Message)
                            TSE_Begin_Error = ex.Message
                            result = 1
                        End Try
                    Else
                        ' TSEError is cleared for this reply so that the time request does not
                        ' count as a failed start.
                        TSEError = ""
                    End If
                End If

                If TSEEvent.Trim <> "" Then
                    TSE_Begin_Event = TSEEvent
                End If

                If TSEError.Trim <> "" Then
                    TSE_Begin_Error = TSEError
                    result = 1
                End If

                ' The connection is closed before the UpdateTime request, which is sent through a
                ' new SendReceiveTSE call.
                Call SendReceive.DisconnectTSE()

                If returnStr = "UpdateTimeRequested" Then

                    'Aktuelle Zeit abschicken.
                    Dim updData As New KFZTSEJson.UpdateTimeRequest

                    updData.Command = "UpdateTime"
                    updData.Password = Convert.ToBase64String(timeAdminPW)

                    'JSON Objekt als JSON String aufbereiten.
                    settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
                    settings.Formatting = Newtonsoft.Json.Formatting.None

                    request = JsonConvert.SerializeObject(updData, settings)

                    TSEInfo = ""
                    TSEWarning = ""
                    TSEError = ""
                    TSEEvent = ""
                    ' The result is reset so that an error from the start attempt does not end the
                    ' loop; only the outcome of UpdateTime decides whether StartTransaction is
                    ' retried.
                    result = 0

                    returnStr = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, request, clientRequest, updData.Command)

                    If returnStr.Trim <> "" Then
                        'JSON Objekt als JSON String aufbereiten.
                        settings.Formatting = Newtonsoft.Json.Formatting.Indented

                        Try
                            Dim reply As KFZTSEJson.UpdateTimeResponse = JsonConvert.DeserializeObject(Of KFZTSEJson.UpdateTimeResponse)(returnStr)
                            ' This comparison is case-sensitive, unlike the one in TSE_Initialize.
                            ' Any other status, as long as TSEError stays empty, still leaves
                            ' result at 0, so the loop retries StartTransaction.
                            If reply.Status = "ok" Then
                                TSEError = ""
                                result = 0
                            End If
                        Catch ex As Exception
                            Call WriteProtokoll("ERROR", "UpdateTimeRequested: Es ist ein Fehler aufgetreten - " & ex.Message)
                            TSE_Begin_Error = ex.Message
                            result = 1
                        End Try
                    End If

                    If TSEError.Trim <> "" Then
                        TSE_Begin_Error = TSEError
                        result = 1
                    End If

                    ' After the update, the Loop While condition sends StartTransaction again.
                    ' There is no limit on how often this cycle repeats while the TSE keeps asking
                    ' for the time and no error occurs.
                    Call SendReceive.DisconnectTSE()

                Else

                    ' Any reply other than the time request ends the loop after a single pass.
                    Exit Do

                End If

            Loop While result = 0

        Catch ex As Exception
            Call WriteProtokoll("ERROR", "Begin Transaction: Es ist ein Fehler aufgetreten - " & ex.Message)
            ' WriteProtokoll has just put the error message into TSEError, so TSE_Begin_Error
            ' receives that text.
            TSE_Begin_Error = TSEError
            result = 1

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Eine Zwischenmeldung an die TSE schicken. Dies ist bei der KFZTSE V1 nicht möglich!
    ''' </summary>
    ''' <param name="CobData">String mit den Transaktionsdaten anhand standardisierter Defintionen.</param>
    ''' <returns>0 == Alles ist OK!, 1 == Es ist etwas schiefgelaufen!</returns>
    Public Function TSE_Update_Transaction(ByRef CobData As String) As Integer Implements KFZTSE_IProto.TSE_Update_Transaction
        ' Always reports failure without sending anything, and CobData is left as passed.
        Return 1
    End Function

    ''' <summary>
    ''' Rechnung abschliessen.
    ''' </summary>
    ''' <param name="TSE_Finish_SignatureCounter">Signaturzähler.</param>
    ''' <param name="TSE_Finish_Signatur">Signatur.</param>
    ''' <param name="TSE_Finish_LogTime">Zeit.</param>
    ''' <param name="TSE_Finish_Event">Text mit der letzten Event-Nachricht von der KFZ TSE.</param>
    ''' <param name="TSE_Finish_Error">Text mit der letzten Fehler-Nachricht von der KFZ TSE.</param>
    ''' <returns>0 == Alles ist OK!, 1 == Es ist etwas schiefgelaufen!</returns>
    Public Function TSE_Finish_Transaction(ByRef TSE_Finish_Firma As Integer, ByRef TSE_Finish_KassenNr As Integer, ByRef TSE_Finish_TransactionNumber As Integer, ByRef TSE_Finish_SteuerBruttoVoll As Double, ByRef TSE_Finish_SteuerBruttoErm As Double, ByRef TSE_Finish_SteuerDurchschnVoll As Double, ByRef TSE_Finish_SteuerDurchschnErm As Double, ByRef TSE_Finish_SteuerOhne As Double, ByRef TSE_Finish_Zahlung As Double, ByRef TSE_Finish_Zahlart As String, ByRef TSE_Finish_SignatureCounter As Integer, ByRef TSE_Finish_Signatur As String, ByRef TSE_Finish_LogTime As String, ByRef TSE_Finish_Event As String, ByRef TSE_Finish_Error As String) As Integer Implements KFZTSE_IProto.TSE_Finish_Transaction

        Dim result As Integer = 0

        Try

            'Die Prozessdaten erzeugen.
            Dim objString As System.Text.StringBuilder = New System.Text.StringBuilder

            ' Layout of the process data: "Beleg^", then the five tax amounts joined by
            ' underscores, then "^", the payment amount, ":" and the payment type. For example,
            ' 119, 10.7, 0, 0, 0 with payment 129.7 and type "Bar" give
            ' "Beleg^119.00_10.70_0.00_0.00_0.00^129.70:Bar".
            objString.Append("Beleg^")
            ' The "#0.00" format always gives at least one integer digit and exactly two decimals,
            ' with no thousands separators, using the current culture's decimal sign.
            objString.Append(Format(TSE_Finish_SteuerBruttoVoll, "#0.00"))
            objString.Append("_")
            objString.Append(Format(TSE_Finish_SteuerBruttoErm, "#0.00"))
            objString.Append("_")
            objString.Append(Format(TSE_Finish_SteuerDurchschnVoll, "#0.00"))
            objString.Append("_")
            objString.Append(Format(TSE_Finish_SteuerDurchschnErm, "#0.00"))
            objString.Append("_")
            objString.Append(Format(TSE_Finish_SteuerOhne, "#0.00"))
            objString.Append("^")
            objString.Append(Format(TSE_Finish_Zahlung, "#0.00"))
            objString.Append(":")
            objString.Append(TSE_Finish_Zahlart)
            ' Replacing commas turns decimal commas from a German culture into points, for example
            ' "10,70" into "10.70"; it also changes any comma inside the payment type text.
            objString.Replace(",", ".")

            'Rechung abschliessen.
            Dim request As String
            Dim clientRequest As String
            Dim returnStr As String

            'JSON Objekt als JSON String aufbereiten.
            Dim settings As New JsonSerializerSettings
            settings.StringEscapeHandling = StringEscapeHandling.EscapeNonAscii
            settings.Formatting = Newtonsoft.Json.Formatting.None

            clientRequest = JsonConvert.SerializeObject(New KFZTSEJson.SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TSE_Finish_Firma.ToString & TSE_Finish_KassenNr.ToString
            }, settings)


            Dim timeAdminPW() As Byte = Text.Encoding.UTF8.GetBytes(TSETimeAdminPW)

            Dim requestData As New KFZTSEJson.FinishTransactionRequest()

            requestData.Command = "FinishTransaction"
            requestData.Typ = "Kassenbeleg-V1"
            ' Uses the number returned by TSE_Begin_Transaction, with the client ID built the same
            ' way as there.
            requestData.TransactionNumber = TSE_Finish_TransactionNumber
            requestData.ClientID = TSE_Finish_Firma.ToString & TSE_Finish_KassenNr.ToString
            requestData.Data = objString.ToString
            requestData.Password = Convert.ToBase64String(timeAdminPW)

            'JSON Objekt als JSON String aufbereiten.
            request = JsonConvert.SerializeObject(requestData, settings)

            TSEInfo = ""
            TSEWarning = ""
            TSEError = ""
            TSEEvent = ""
            ' Unlike TSE_Begin_Transaction, this method has no special handling for the
            ' "UpdateTimeRequested" reply; any non-blank reply goes straight to the JSON parser.
            returnStr = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, request, clientRequest, requestData.Command)


            If returnStr.Trim <> "" Then

                'JSON Objekt als JSON String aufbereiten.
                settings.Formatting = Newtonsoft.Json.Formatting.Indented

                Try
                    ' Only the signature counter, signature and log time are taken from the reply;
                    ' the other ByRef inputs are not written back.
                    Dim reply As KFZTSEJson.FinishTransactionResponse = JsonConvert.DeserializeObject(Of KFZTSEJson.FinishTransactionResponse)(returnStr)

                    TSE_Finish_SignatureCounter = reply.SignatureCounter
                    TSE_Finish_Signatur = reply.Signature
                    TSE_Finish_LogTime = reply.LogTime

                Catch ex As Exception
                    Call WriteProtokoll("ERROR", "Finish Transaction: Es ist ein Fehler aufgetreten - " & ex.Message)
                    TSE_Finish_Error = ex.Message
                    result = 1
                End Try

            End If

            If TSEEvent.Trim <> "" Then
                TSE_Finish_Event = TSEEvent
            End If

            If TSEError.Trim <> "" Then
                TSE_Finish_Error = TSEError
                result = 1
            End If

            ' The disconnect runs only on the normal path; when an exception reaches the outer
            ' catch, no disconnect is sent.
            Call SendReceive.DisconnectTSE()

        Catch ex As Exception
            Call WriteProtokoll("ERROR", "Finish Transaction: Es ist ein Fehler aufgetreten - " & ex.Message)
            ' TSEError already holds the error message from WriteProtokoll, and that is the text
            ' the caller receives.
            TSE_Finish_Error = TSEError
            result = 1

        End Try

        Return result

    End Function


End Class
