Imports System.Globalization
Imports System.Threading
Imports KFZTSEProto.KFZTSE

' KFZTSEProto, called through KFZTSE_IProto as the till does, against the TSE stand-in.
Public Class ProtoTests
    ''' <summary>
    ''' One sale goes through the interface in the order the till calls it: initialize, begin,
    ''' update, finish, then a finish on an unknown number, then close.
    ''' </summary>
    <Fact>
    Public Sub TillCallsInOrderWithTheTimeUpdateAndTheBelegData()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim culture = Thread.CurrentThread.CurrentCulture
        ' The amounts must still reach the Beleg line with a dot as decimal separator under German
        ' culture, as the log assertion expects; the Finally puts the thread's culture back for
        ' the other tests.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            Dim proto As KFZTSE_IProto = New KFZTSEIProto
            Dim status = "", evt = "", err = ""
            Assert.Equal(0, proto.TSE_Initialize(1, 2, status, evt, err))
            Assert.Equal("ok", status)

            Dim number, counter As Integer, serial = "", signature = "", logTime = ""
            Assert.Equal(0, proto.TSE_Begin_Transaction(1, 2, number, serial, counter, signature, logTime, evt, err))
            ' The clock of a fresh device is not set, so the begin is expected to have set it
            ' before the transaction starts.
            Assert.True(tse.Device.TimeSet)
            ' For the arguments 1 and 2, the open transaction is expected to be filed under client
            ' "12".
            Assert.Equal({number}, tse.Device.OpenTransactions("12"))
            Assert.Equal("1000100056", serial)
            Assert.Equal(1, counter)
            Assert.NotEmpty(signature)

            ' An update with empty data is expected to return 1, and the transaction stays open
            ' for the finish below.
            Assert.Equal(1, proto.TSE_Update_Transaction(""))

            ' The amounts 119, 10.7, 0, 0, 0 and 129.7 with payment Bar become
            ' 119.00_10.70_0.00_0.00_0.00^129.70:Bar, two decimals each, and the signature counter
            ' goes from 1 to 2.
            Assert.Equal(0, proto.TSE_Finish_Transaction(1, 2, number, 119, 10.7, 0, 0, 0, 129.7, "Bar", counter, signature, logTime, evt, err))
            Assert.Equal(2, counter)
            Assert.Contains(";Beleg^119.00_10.70_0.00_0.00_0.00^129.70:Bar" & vbLf, tse.Device.Log.ToString())
            Assert.Empty(tse.Device.OpenTransactions("12"))

            ' Transaction 999 was never started, so the TSE answers -5006 and that code reaches
            ' the caller in the error text.
            Assert.Equal(1, proto.TSE_Finish_Transaction(1, 2, 999, 1, 0, 0, 0, 0, 1, "Bar", counter, signature, logTime, evt, err))
            Assert.Contains("-5006", err)
            Assert.Equal(0, proto.TSE_Close(err))
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub MissingSlotFailsAndCloseBeforeInitializeFails()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim proto As KFZTSE_IProto = New KFZTSEIProto
        Dim status = "", evt = "", err = ""
        ' Close before any Initialize returns 1 with an error text.
        Assert.Equal(1, proto.TSE_Close(err))
        Assert.NotEmpty(err)
        err = ""
        ' Slot 5 is rejected: the status becomes notok and the error text says the value is
        ' invalid.
        Assert.Equal(1, proto.TSE_Initialize(5, 1, status, evt, err))
        Assert.Equal("notok", status)
        Assert.Contains("ungültig", err)
    End Sub

    <Fact>
    Public Sub StatusEventsBecomeEventAndErrorTexts()
        Dim tse = StartTSE()
        tse.Device.TimeSet = True
        ' About 950000 characters of log make the begin report the memory as nearly full; 45000
        ' more make the finish fail, with the full message in the error text instead of the event
        ' text.
        tse.Device.Log.Append(New String("x"c, 950000))
        ResetConfig(tse)
        Dim proto As KFZTSE_IProto = New KFZTSEIProto
        Dim status = "", evt = "", err = ""
        proto.TSE_Initialize(1, 1, status, evt, err)
        Dim number, counter As Integer, serial = "", signature = "", logTime = ""
        Assert.Equal(0, proto.TSE_Begin_Transaction(1, 1, number, serial, counter, signature, logTime, evt, err))
        Assert.StartsWith("MemoryStatus: Die TSE Hardware ist fast voll", evt)
        tse.Device.Log.Append(New String("x"c, 45000))
        evt = ""
        Assert.Equal(1, proto.TSE_Finish_Transaction(1, 1, number, 1, 0, 0, 0, 0, 1, "Bar", counter, signature, logTime, evt, err))
        Assert.StartsWith("MemoryStatus: Die TSE Hardware ist voll", err)
    End Sub
End Class
