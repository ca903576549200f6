Imports KFZTSESendReceive

' The rules of 001 TSESendReceive that every TSE job rests on, against the TSE stand-in.
Public Class SendReceiveTests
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

        Dim reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""PerformSelfTest"",""ClientID"":""17""}", clientMsg, "PerformSelfTest")
        Assert.Contains("""Status"":""ok""", reply)
        Assert.Equal("17", tse.Device.DefaultClient)
        Assert.Equal(2, events.Count)
        Assert.Contains("PerformSelfTestEnd", events(1))

        reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""StartTransaction"",""ClientID"":""17"",""Typ"":""x"",""Data"":"""",""Password"":""" & pw & """}", clientMsg, "StartTransaction")
        Assert.Equal("UpdateTimeRequested", reply)
        Assert.Contains(protocol, Function(l) l.StartsWith("ERROR") AndAlso l.Contains("-5019"))

        reply = sr.SendReceiveTSE("127.0.0.1", tse.Port, "{""Command"":""Unknown""}", "", "Unknown")
        Assert.Equal("", reply)
        sr.DisconnectTSE()
    End Sub

End Class
