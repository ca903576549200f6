Imports KFZTSEJson
Imports Newtonsoft.Json

' The message classes of 003: the TSE's replies parse into the merged classes.
Public Class JsonTests

    ''' <summary>
    ''' Three replies of different shapes each go into their own response type; only the fields
    ''' asserted below are checked, and the rest of each JSON only has to deserialize into the
    ''' class.
    ''' </summary>
    <Fact>
    Public Sub RepliesParseIntoTheMergedClasses()
        ' The negative Code has to come through as a signed number; -5019 with "time not set" is
        ' the same code the send/receive test later finds logged when the clock is unset.
        Dim err = JsonConvert.DeserializeObject(Of ErrorTSEResponse)("{""Command"":""StartTransaction"",""Status"":""Error"",""Code"":-5019,""Desc"":""time not set""}")
        Assert.Equal(-5019, err.Code)
        Assert.Equal("time not set", err.Desc)

        Dim start = JsonConvert.DeserializeObject(Of StartTransactionResponse)("{""Command"":""StartTransaction"",""Status"":""ok"",""TransactionNumber"":4,""SerialNumber"":""S1"",""SignatureCounter"":9,""Signature"":""c2ln"",""LogTime"":""2026-12-15T10:00:00""}")
        Assert.Equal(4, start.TransactionNumber)
        Assert.Equal("ok", start.Status)
        Assert.Equal(9, start.SignatureCounter)

        ' The device status nests objects, and Parameters reuses the name StartedTransactions as a
        ' plain count, so the two same-named members must map to different types: an object with a
        ' Transactions array at the top, a number inside Parameters.
        Dim status = JsonConvert.DeserializeObject(Of GetDeviceStatusResponse)("{""Command"":""GetDeviceStatus"",""Status"":""ok"",""MFC"":{""Status"":1,""Error"":0,""FiscalMode"":true},""ClientIDs"":[""11""],""StartedTransactions"":{""ClientID"":""11"",""Transactions"":[3],""Length"":1},""Parameters"":{""StartedTransactions"":1}}")
        Assert.Equal("ok", status.Status)
        Assert.True(status.MFC.FiscalMode)
        Assert.Equal(3, status.StartedTransactions.Transactions(0))
        Assert.Equal(1, status.Parameters.StartedTransactions)
    End Sub
End Class
