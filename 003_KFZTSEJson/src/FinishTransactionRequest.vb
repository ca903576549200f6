Imports Newtonsoft.Json

''' <summary>
''' Takes Command and ClientID from CancelRequest; the rest of the class is in FinishTransactionRequest.2.vb.
''' </summary>
Partial Public Class FinishTransactionRequest
    Inherits CancelRequest
End Class
