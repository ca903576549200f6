Imports KFZTSEJson
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

' The message classes of 003: what the callers set is what goes on the wire.
Public Class JsonTests

    Private Shared Function Keys(obj As Object) As String
        Return String.Join(",", JObject.Parse(JsonConvert.SerializeObject(obj)).Properties().Select(Function(p) p.Name).OrderBy(Function(n) n))
    End Function

    <Fact>
    Public Sub StartAndFinishTransactionRequestsCarryExactlyTheKeysSet()
        Dim start As New StartTransactionRequest With {.Command = "StartTransaction", .ClientID = "11", .Typ = "Kassenbeleg-V1", .Data = "", .Password = "MTIzNDU="}
        Assert.Equal("ClientID,Command,Data,Password,Typ", Keys(start))
        Dim json = JObject.Parse(JsonConvert.SerializeObject(start))
        Assert.Equal("StartTransaction", CStr(json("Command")))
        Assert.Equal("11", CStr(json("ClientID")))

        Dim finish As New FinishTransactionRequest With {.Command = "FinishTransaction", .ClientID = "12", .TransactionNumber = 7, .Typ = "Kassenbeleg-V1", .Data = "Beleg^", .Password = "MTIzNDU="}
        Assert.Equal("ClientID,Command,Data,Password,TransactionNumber,Typ", Keys(finish))
        Assert.Equal(7, CInt(JObject.Parse(JsonConvert.SerializeObject(finish))("TransactionNumber")))
    End Sub

    <Fact>
    Public Sub InitializeAndRegisterRequestsCarryTheirKeysOnce()
        Dim init As New InitializeTSERequest With {.Command = "Initialize", .Description = "", .Password = "MTIzNDU="}
        Assert.Equal("Command,Description,Password", Keys(init))
        Dim reg As New RegisterClientIDRequest With {.Command = "RegisterClientID", .ClientID = "13", .Password = "MTIzNDU="}
        Assert.Equal("ClientID,Command,Password", Keys(reg))
    End Sub

    <Fact>
    Public Sub RepliesParseIntoTheMergedClasses()
        Dim err = JsonConvert.DeserializeObject(Of ErrorTSEResponse)("{""Command"":""StartTransaction"",""Status"":""Error"",""Code"":-5019,""Desc"":""time not set""}")
        Assert.Equal(-5019, err.Code)
        Assert.Equal("time not set", err.Desc)

        Dim start = JsonConvert.DeserializeObject(Of StartTransactionResponse)("{""Command"":""StartTransaction"",""Status"":""ok"",""TransactionNumber"":4,""SerialNumber"":""S1"",""SignatureCounter"":9,""Signature"":""c2ln"",""LogTime"":""2026-12-15T10:00:00""}")
        Assert.Equal(4, start.TransactionNumber)
        Assert.Equal("ok", start.Status)
        Assert.Equal(9, start.SignatureCounter)

        Dim status = JsonConvert.DeserializeObject(Of GetDeviceStatusResponse)("{""Command"":""GetDeviceStatus"",""Status"":""ok"",""MFC"":{""Status"":1,""Error"":0,""FiscalMode"":true},""ClientIDs"":[""11""],""StartedTransactions"":{""ClientID"":""11"",""Transactions"":[3],""Length"":1},""Parameters"":{""StartedTransactions"":1}}")
        Assert.Equal("ok", status.Status)
        Assert.True(status.MFC.FiscalMode)
        Assert.Equal(3, status.StartedTransactions.Transactions(0))
        Assert.Equal(1, status.Parameters.StartedTransactions)
    End Sub

    <Fact>
    Public Sub StatusEventsAreReadUnderTheirKeys()
        Assert.Equal("needed", JsonConvert.DeserializeObject(Of SelfTestStatus)("{""Event"":""SelfTestStatus"",""SelfTestStatus"":""needed""}").SelfTestStatus)
        Assert.Equal("nearfull", JsonConvert.DeserializeObject(Of MemoryStatus)("{""Event"":""MemoryStatus"",""MemoryStatus"":""nearfull""}").MemoryStatus)
        Assert.Equal("full", JsonConvert.DeserializeObject(Of SignatureStatus)("{""Event"":""SignatureStatus"",""SignatureStatus"":""full""}").SignatureStatus)
    End Sub
End Class
