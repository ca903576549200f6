' STAND-IN for the TSE, the fiscal signing device on the network. Not the device: a plain program
' that lets KFZTSE.exe and KFZTSEProto run on this machine. TLS on 127.0.0.1 with a self-signed
' certificate made at start, STX + JSON + ETX frames, one answer frame per request frame, replies
' and events as JSON lines ended by LF. It keeps real state (passwords, clients, open transactions,
' signature counter, time set, initialised, the log of signed transactions) and computes every answer.
' Usage: TSEStandIn.exe <port> <export folder>
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json.Linq

Public Class TSEDevice
    Public Shared ReadOnly Commands As String() = {"PingPong", "GetServiceInfo", "GetDeviceInfo", "GetDeviceStatus", "GetLimits", "ChangePassword",
        "SetDefaultClientID", "RegisterClientID", "DeregisterClientID", "Initialize", "Deinitialize", "RestoreFactorySettings", "PerformSelfTest",
        "UpdateTime", "StartTransaction", "FinishTransaction", "Export", "ExportRemove"}
    Public Const SerialNumber As String = "1000100056"
    Private ReadOnly exportFolder As String
    Private ReadOnly gate As New Object
    Public Passwords As Dictionary(Of String, String)
    Public Clients As List(Of String)
    Public DefaultClient As String
    Public OpenTransactions As Dictionary(Of String, List(Of Integer))
    Public Counter, LastTransaction, LastId As Integer
    Public TimeSet, Initialized, Deinitialized As Boolean
    Public Log As StringBuilder
    Private exported As Long = -1

    Public Sub New(exportFolder As String)
        Me.exportFolder = exportFolder
        Directory.CreateDirectory(exportFolder)
        Reset()
    End Sub

    Private Sub Reset()
        Passwords = New Dictionary(Of String, String) From {{"01", "12345"}, {"02", "12345"}}
        Clients = New List(Of String)
        DefaultClient = ""
        OpenTransactions = New Dictionary(Of String, List(Of Integer))
        Counter = 0 : LastTransaction = 0 : LastId = 0
        TimeSet = False : Initialized = False : Deinitialized = False
        Log = New StringBuilder
        exported = -1
    End Sub

    ' Answers one request frame with the lines of one answer frame.
    Public Function Handle(request As String) As List(Of JObject)
        SyncLock gate
            Dim req As JObject = JObject.Parse(request)
            Dim cmd As String = CStr(req("Command"))
            Dim lines As New List(Of JObject)
            Dim reply As New JObject From {{"Command", cmd}, {"Status", "ok"}}
            lines.Add(reply)
            Dim fail = Function(code As Integer, desc As String) New List(Of JObject) From {New JObject From {{"Command", cmd}, {"Status", "Error"}, {"Code", code}, {"Desc", desc}}}
            Dim pw As String = Decode(req("Password"))
            Dim admin As Boolean = pw = Passwords("01")
            Dim timeAdmin As Boolean = admin OrElse pw = Passwords("02")
            Select Case cmd
                Case "PingPong", "GetLimits", "SetDefaultClientID"
                    If cmd = "SetDefaultClientID" Then DefaultClient = CStr(req("ClientID"))
                    If cmd = "GetLimits" Then reply("Limits") = JObject.FromObject(New With {.Memory = New With {.NearFull = 90.0, .Full = 99.0},
                        .Signature = New With {.NearFull = 9000000, .Full = 10000000}, .Certificate = New With {.NearFull = 2592000, .Full = 0}})
                Case "GetServiceInfo"
                    ' Version numbers, build and hash are fixed values in this stub, not read from
                    ' any device.
                    reply("ServiceInfo") = JObject.FromObject(New With {.MajorVersion = 1, .MinorVersion = 2, .Revision = 3, .Build = 42,
                        .ServiceDate = Date.Today.ToString("yyyy-MM-dd"), .GitHash = "0123abc"})
                    reply("SupportedCommands") = New JArray(Commands)
                Case "GetDeviceInfo"
                    ' Firmware versions, hardware ID and product serial are fixed here, while a
                    ' real TSE reports its own.
                    reply("DeviceInfo") = JObject.FromObject(New With {.LoaderFirmwareVersion = "1.0.1", .FirmwareVersion = "2.1.0", .APIVersion = "1.4",
                        .CryptoVersion = "3.0", .TimeFormat = "Unixt", .CountryID = 276, .HardwareID = 7, .SerialNumber = SerialNumber, .ProductSerialNumber = "P-4711",
                        .Parameters = New With {.MaxNumberOfOpenTransactions = 512, .MaxNumberOfClients = 10, .UpdateTimeInterval = 1800,
                        .SupportedTransactionUpdateVariants = {"Signed"}}})
                Case "GetDeviceStatus"
                    Dim open As Integer = OpenTransactions.Values.Sum(Function(l) l.Count)
                    reply("DeviceStatus") = DeviceState()
                    reply("FillStatus") = MemoryState()
                    reply("ExportRemoveStatus") = If(exported >= 0, "pending", "ok")
                    reply("MFC") = JObject.FromObject(New With {.Status = If(Initialized, 1, 0), .Error = 0, .FiscalMode = Initialized})
                    reply("Memory") = JObject.FromObject(New With {.Capacity = Capacity, .Free = Capacity - Log.Length, .FreePercentage = Math.Round(100.0 * (Capacity - Log.Length) / Capacity, 2)})
                    reply("Parameters") = JObject.FromObject(New With {.CurrentNumberOfOpenTransactions = open, .StartedTransactions = open,
                        .CurrentNumberOfClients = Clients.Count, .TimeUntilNextSelfTest = 86400, .RemainingSignatures = 10000000 - Counter,
                        .SignatureAlgorithm = "ecdsa-plain-SHA256", .CryptoInfo = "SHA-256", .DevelopmentTSE = True, .TSEDescription = "TSE-Stand-in",
                        .CertificateDate = "2031-12-31T00:00:00", .RemainingCertificateSeconds = 157680000})
                    If req("ClientID") IsNot Nothing Then
                        If Not admin Then Return fail(-5023, "user not authenticated")
                        Dim client As String = CStr(req("ClientID"))
                        Dim numbers As List(Of Integer) = If(OpenTransactions.ContainsKey(client), OpenTransactions(client), New List(Of Integer))
                        reply("ClientIDs") = New JArray(Clients.ToArray())
                        reply("StartedTransactions") = JObject.FromObject(New With {.ClientID = client, .Transactions = numbers.ToArray(), .Length = numbers.Count})
                    End If
                    lines.Add(New JObject From {{"Event", "DeviceStatus"}, {"DeviceStatus", DeviceState()}})
                    lines.Add(New JObject From {{"Event", "MemoryStatus"}, {"MemoryStatus", MemoryState()}})
                    lines.Add(New JObject From {{"Event", "SignatureStatus"}, {"SignatureStatus", "ok"}})
                    lines.Add(New JObject From {{"Event", "CertificateStatus"}, {"CertificateStatus", "ok"}})
                Case "ChangePassword"
                    Dim user As String = Decode(req("UserID"))
                    If Not Passwords.ContainsKey(user) Then Return fail(29, "user wrong")
                    If Decode(req("OldPassword")) <> Passwords(user) Then Return fail(30, "password wrong")
                    Passwords(user) = Decode(req("NewPassword"))
                Case "RegisterClientID", "DeregisterClientID", "Initialize", "Deinitialize", "RestoreFactorySettings"
                    If Not admin Then Return fail(-5023, "user not authenticated")
                    Dim client As String = CStr(req("ClientID"))
                    Select Case cmd
                        Case "RegisterClientID"
                            If Not Clients.Contains(client) Then Clients.Add(client)
                        Case "DeregisterClientID"
                            If Not Clients.Remove(client) Then Return fail(19, "client not registered")
                        Case "Initialize"
                            Initialized = True
                        Case "Deinitialize"
                            Initialized = False : Deinitialized = True
                        Case Else
                            Reset()
                    End Select
                Case "PerformSelfTest"
                    ' The self test checks nothing in this stub and always ends with Status ok,
                    ' whereas a real TSE runs its internal tests and can report a failure.
                    LastId += 1
                    lines.Add(New JObject From {{"Event", "PerformSelfTestStart"}, {"SelfTestID", CStr(LastId)}})
                    lines.Add(New JObject From {{"Event", "PerformSelfTestEnd"}, {"SelfTestID", LastId}, {"Status", "ok"}})
                Case "UpdateTime"
                    If Not timeAdmin Then Return fail(-5023, "user not authenticated")
                    TimeSet = True
                Case "StartTransaction", "FinishTransaction"
                    If Not timeAdmin Then Return fail(-5023, "user not authenticated")
                    If Deinitialized Then Return fail(-5021, "secure element disabled")
                    If Not TimeSet Then Return fail(-5019, "time not set")
                    Dim client As String = CStr(req("ClientID"))
                    If Not OpenTransactions.ContainsKey(client) Then OpenTransactions(client) = New List(Of Integer)
                    Dim number As Integer
                    If cmd = "StartTransaction" Then
                        LastTransaction += 1
                        number = LastTransaction
                        OpenTransactions(client).Add(number)
                        reply("TransactionNumber") = number
                        reply("SerialNumber") = SerialNumber
                    Else
                        number = CInt(req("TransactionNumber"))
                        If Not OpenTransactions(client).Remove(number) Then Return fail(-5006, "transaction number not found")
                    End If
                    Counter += 1
                    Dim logTime As String = Date.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.fffZ")
                    Dim data As String = CStr(req("Data"))
                    reply("SignatureCounter") = Counter
                    ' The Signature is a Base64 SHA-256 hash of serial, counter, log time and
                    ' data, made with no key, though the status names ecdsa-plain-SHA256; a real
                    ' TSE signs with the private key held inside the element.
                    reply("Signature") = Sign(SerialNumber & "|" & Counter & "|" & logTime & "|" & data)
                    reply("LogTime") = logTime
                    Log.Append(cmd & ";" & client & ";" & number & ";" & Counter & ";" & logTime & ";" & data & vbLf)
                    If MemoryState() <> "ok" Then lines.Add(New JObject From {{"Event", "MemoryStatus"}, {"MemoryStatus", MemoryState()}})
                Case "Export"
                    If Not TimeSet Then Return fail(-5019, "time not set")
                    If req("ExportRemove") IsNot Nothing AndAlso Not admin Then Return fail(-5023, "user not authenticated")
                    LastId += 1
                    Dim file As String = Path.Combine(exportFolder, Path.GetFileName(CStr(req("Filename"))))
                    ' The export is one tar entry of plain semicolon-separated lines taken from
                    ' Log, while a real TSE export holds its signed log messages together with its
                    ' certificates.
                    exported = WriteTar(file, Encoding.UTF8.GetBytes(Log.ToString()))
                    reply("ExportID") = LastId
                    lines.Add(New JObject From {{"Event", "ExportStart"}, {"ExportID", LastId}, {"Progress", 0}})
                    lines.Add(New JObject From {{"Event", "ExportProgress"}, {"ExportID", LastId}, {"Progress", exported}})
                    lines.Add(New JObject From {{"Event", "ExportEnd"}, {"ExportID", LastId}, {"Progress", exported}, {"Status", "ok"}})
                Case "ExportRemove"
                    If Not admin Then Return fail(-5023, "user not authenticated")
                    Dim matches As Boolean = exported >= 0 AndAlso CLng(req("NumberOfBytes")) = exported
                    If matches Then Log.Clear() : exported = -1
                    lines.Add(New JObject From {{"Event", "ExportRemoveStatus"}, {"ExportRemoveMode", If(matches, "finished", "failed")}})
                    lines.Add(New JObject From {{"Event", "ExportEnd"}, {"ExportID", LastId}, {"Progress", 0}, {"Status", If(matches, "ok", "error")}})
                Case Else
                    Return fail(1, "command unknown")
            End Select
            Return lines
        End SyncLock
    End Function

    Private Const Capacity As Integer = 1000000

    Private Function DeviceState() As String
        Return If(Deinitialized, "error", "ready")
    End Function

    Private Function MemoryState() As String
        Dim used As Double = 100.0 * Log.Length / Capacity
        Return If(used >= 99, "full", If(used >= 90, "nearfull", "ok"))
    End Function

    Private Shared Function Decode(value As JToken) As String
        If value Is Nothing Then Return Nothing
        Return Encoding.UTF8.GetString(Convert.FromBase64String(CStr(value)))
    End Function

    Private Shared Function Sign(text As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(text)))
        End Using
    End Function

    ' Writes data as the one file "tse-log.txt" of a ustar archive; returns the archive's length.
    Private Shared Function WriteTar(file As String, data As Byte()) As Long
        Dim header(511) As Byte
        Dim put = Sub(text As String, at As Integer) Encoding.ASCII.GetBytes(text, 0, text.Length, header, at)
        put("tse-log.txt", 0)
        put("0000644", 100) : put("0000000", 108) : put("0000000", 116)
        put(Convert.ToString(data.Length, 8).PadLeft(11, "0"c), 124)
        put(Convert.ToString(CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds), 8).PadLeft(11, "0"c), 136)
        put("        ", 148) : put("0", 156) : put("ustar", 257) : put("00", 263)
        put(Convert.ToString(header.Sum(Function(b) CInt(b)), 8).PadLeft(6, "0"c), 148)
        Using stream As New FileStream(file, FileMode.Create)
            stream.Write(header, 0, 512)
            stream.Write(data, 0, data.Length)
            Dim pad As Integer = (512 - data.Length Mod 512) Mod 512 + 1024
            stream.Write(New Byte(pad - 1) {}, 0, pad)
            Return stream.Length
        End Using
    End Function
End Class

Public Class TSEServer
    Public ReadOnly Device As TSEDevice
    Private ReadOnly listener As TcpListener
    Private ReadOnly certificate As X509Certificate2

    Public Sub New(port As Integer, exportFolder As String)
        Device = New TSEDevice(exportFolder)
        certificate = MakeCertificate()
        listener = New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     Do
                                         Dim client As TcpClient = listener.AcceptTcpClient()
                                         Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                                         worker.Start()
                                     Loop
                                 End Sub) With {.IsBackground = True}
        accept.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ' A self-signed certificate for localhost, made by openssl in a temporary folder.
    Public Shared Function MakeCertificate() As X509Certificate2
        Dim dir As String = Path.Combine(Path.GetTempPath(), "tse-standin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim run = Sub(args As String)
                          Using p As Process = Process.Start(New ProcessStartInfo("openssl", args) With {.UseShellExecute = False, .RedirectStandardError = True, .WorkingDirectory = dir})
                              p.StandardError.ReadToEnd()
                              p.WaitForExit()
                          End Using
                      End Sub
            run("req -x509 -newkey rsa:2048 -nodes -keyout key.pem -out cert.pem -days 2 -subj /CN=localhost")
            run("pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -out cert.pfx -inkey key.pem -in cert.pem -passout pass:standin")
            Return New X509Certificate2(Path.Combine(dir, "cert.pfx"), "standin", X509KeyStorageFlags.Exportable)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Function

    Private Sub Serve(client As TcpClient)
        Try
            Using tls As New SslStream(client.GetStream(), False)
                tls.AuthenticateAsServer(certificate, False, System.Security.Authentication.SslProtocols.Tls12, False)
                Dim frame As New MemoryStream
                Dim buffer(4095) As Byte
                Do
                    Dim count As Integer = tls.Read(buffer, 0, buffer.Length)
                    If count <= 0 Then Exit Do
                    For i As Integer = 0 To count - 1
                        If buffer(i) = 2 Then
                            frame.SetLength(0)
                        ElseIf buffer(i) = 3 Then
                            Dim answer As New StringBuilder()
                            answer.Append(ChrW(2))
                            For Each line As JObject In Device.Handle(Encoding.UTF8.GetString(frame.ToArray()))
                                answer.Append(line.ToString(Newtonsoft.Json.Formatting.None)).Append(vbLf)
                            Next
                            answer.Append(ChrW(3))
                            Dim bytes As Byte() = Encoding.UTF8.GetBytes(answer.ToString())
                            tls.Write(bytes, 0, bytes.Length)
                            tls.Flush()
                        Else
                            frame.WriteByte(buffer(i))
                        End If
                    Next
                Loop
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("TSE stand-in: connection ended - " & ex.Message)
        Finally
            client.Close()
        End Try
    End Sub
End Class

Public Module Program
    Public Sub Main(args As String())
        Dim server As New TSEServer(CInt(args(0)), args(1))
        Console.WriteLine("TSE stand-in listening on 127.0.0.1:" & server.Port)
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module
