Imports Newtonsoft.Json

''' <summary>
''' Takes Command and ClientID from CancelRequest; the rest of the class is in StartTransactionRequest.2.vb.
''' </summary>
Partial Public Class StartTransactionRequest
    Inherits CancelRequest
End Class
