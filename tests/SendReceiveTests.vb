Imports KFZTSESendReceive

' The rules of 001 TSESendReceive that every TSE job rests on, against the TSE stand-in.
Public Class SendReceiveTests
    ''' <summary>
    ''' The client's WriteProto lines are collected as level plus message and its CheckEvents lines
    ''' as they arrive, so each test can inspect both.
    ''' </summary>
    Private Shared Function Client(protocol As List(Of String), events As List(Of String)) As TSESendReceive
        Dim sr As New TSESendReceive
        AddHandler sr.WriteProto, Sub(level, message) protocol.Add(level & " " & message)
        AddHandler sr.CheckEvents, Sub(line) events.Add(line)
        Return sr
    End Function

    <Fact>
    Public Sub ClientIDFirstEventsRaisedErrorsLoggedAndTimeRequested()
        Dim tse = StartTSE()
        Dim protocol As New List(Of String), events As New List(Of String)
        Dim sr = Client(protocol, events)
        Dim pw = Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("12345"))
        Dim clientMsg = "{""Command"":""SetDefaultClientID"",""ClientID"":""17""}"

        ' The ClientID message goes out before the command, so the device keeps 17 as default
        ' client; the self test yields two event lines, the second marking its end.
        Dim reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""PerformSelfTest"",""ClientID"":""17""}", clientMsg, "PerformSelfTest")
        Assert.Contains("""Status"":""ok""", reply)
        Assert.Equal("17", tse.Device.DefaultClient)
        Assert.Equal(2, events.Count)
        Assert.Contains("PerformSelfTestEnd", events(1))

        ' On a device with no time set the start fails with -5019; the client logs that reply as
        ' ERROR and hands back UpdateTimeRequested instead of the reply.
        reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""StartTransaction"",""ClientID"":""17"",""Typ"":""x"",""Data"":"""",""Password"":""" & pw & """}", clientMsg, "StartTransaction")
        Assert.Equal("UpdateTimeRequested", reply)
        Assert.Contains(protocol, Function(l) l.StartsWith("ERROR") AndAlso l.Contains("-5019"))

        ' An unknown command yields an empty reply.
        reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""Unknown""}", "", "Unknown")
        Assert.Equal("", reply)
        sr.DisconnectTSE()
    End Sub

    <Fact>
    Public Sub AConnectThatFailedIsMadeAgainOnTheNextSend()
        ' The port is bound and released at once, so the first send finds no server on it.
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        Dim protocol As New List(Of String), events As New List(Of String)
        Dim sr = Client(protocol, events)
        ' The first connect fails and the send returns empty; once a server listens on the same
        ' port, the same client connects again on the next send instead of keeping the failed
        ' state.
        Assert.Equal("", sr.SendReceiveTSE("127.0.0.1", port, "{""Command"":""PingPong""}", "", "PingPong"))
        Dim tse As New TSEStandIn.TSEServer(port, IO.Path.GetTempPath())
        Assert.Contains("""Status"":""ok""", sr.SendReceiveTSE("127.0.0.1", port, "{""Command"":""PingPong""}", "", "PingPong"))
        sr.DisconnectTSE()
    End Sub

    <Fact>
    Public Sub ReplyAfterAnEventLineEndedByCRLF()
        Dim protocol As New List(Of String), events As New List(Of String)
        Dim reply = "{""Command"":""PingPong"",""Status"":""ok""}"
        ' The frame is wrapped in STX (2) and ETX (3), with an event line and the reply each ended
        ' by CRLF; the client must pass the event to CheckEvents and return the reply without its
        ' line end.
        Dim port = ScriptedTSE(ChrW(2) & "{""Event"":""DeviceStatus"",""DeviceStatus"":""ok""}" & vbCrLf & reply & vbCrLf & ChrW(3))
        Assert.Equal(reply, Client(protocol, events).SendReceiveTSE("127.0.0.1", port, "{""Command"":""PingPong""}", "", "PingPong"))
        Assert.Single(events)
    End Sub

    <Fact>
    Public Sub ASendEndsWhenTheTSEClosesAfterTheClientIDReply()
        Dim protocol As New List(Of String), events As New List(Of String)
        ' The peer waits for two frames, the ClientID message and the command, answers only the
        ' ClientID reply and closes; the send must then end with an empty reply within ten seconds
        ' instead of waiting for more.
        Dim port = ScriptedTSE(ChrW(2) & "{""Command"":""SetDefaultClientID"",""Status"":""ok""}" & vbLf & ChrW(3), 2)
        Dim send = Threading.Tasks.Task.Run(Function() Client(protocol, events).SendReceiveTSE("127.0.0.1", port, "{""Command"":""PingPong""}", "{""Command"":""SetDefaultClientID"",""ClientID"":""11""}", "PingPong"))
        Assert.True(send.Wait(10000))
        Assert.Equal("", send.Result)
    End Sub

End Class
