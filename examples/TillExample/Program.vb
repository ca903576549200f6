' Example of the till program's part: creates KFZTSEIProto, calls it through KFZTSE_IProto in a
' till's order and prints what comes back. Usage: TillExample.exe <firma> <kasse>
Imports KFZTSEProto.KFZTSE

Public Module Program
    Public Function Main(args As String()) As Integer
        ' Both arguments are required: fewer than two throw on args(1), and CInt throws on text
        ' that is not a number.
        Dim firma As Integer = CInt(args(0)), kasse As Integer = CInt(args(1))
        Dim proto As KFZTSE_IProto = New KFZTSEIProto
        Dim status As String = "", evt As String = "", err As String = ""
        Dim result As Integer = proto.TSE_Initialize(firma, kasse, status, evt, err)
        Console.WriteLine("TSE_Initialize: {0} Status={1} Event={2} Error={3}", result, status, evt, err)

        Dim number, counter As Integer, serial As String = "", signature As String = "", logTime As String = ""
        ' Event and Error are cleared before each call, so the printed values cannot be text left
        ' over from an earlier call.
        evt = "" : err = ""
        result = proto.TSE_Begin_Transaction(firma, kasse, number, serial, counter, signature, logTime, evt, err)
        Console.WriteLine("TSE_Begin_Transaction: {0} TransactionNumber={1} SerialNumber={2} SignatureCounter={3} Signature={4} LogTime={5} Event={6} Error={7}",
                          result, number, serial, counter, signature, logTime, evt, err)

        Dim data As String = ""
        Console.WriteLine("TSE_Update_Transaction: {0}", proto.TSE_Update_Transaction(data))

        ' The amounts add up: 119 plus 10.7 gives the 129.7 paid, with the other three amounts at
        ' 0.
        Dim full As Double = 119, reduced As Double = 10.7, avgFull As Double = 0, avgReduced As Double = 0, none As Double = 0, paid As Double = 129.7
        Dim kind As String = "Bar"
        evt = "" : err = ""
        ' number is the TransactionNumber printed after TSE_Begin_Transaction, so this call has to
        ' come after that one to finish the same transaction.
        result = proto.TSE_Finish_Transaction(firma, kasse, number, full, reduced, avgFull, avgReduced, none, paid, kind, counter, signature, logTime, evt, err)
        Console.WriteLine("TSE_Finish_Transaction: {0} SignatureCounter={1} Signature={2} LogTime={3} Event={4} Error={5}", result, counter, signature, logTime, evt, err)

        err = ""
        result = proto.TSE_Close(err)
        Console.WriteLine("TSE_Close: {0} Error={1}", result, err)
        ' TSE_Close's result becomes the process exit code.
        Return result
    End Function
End Module
