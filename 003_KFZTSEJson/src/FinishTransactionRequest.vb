Imports Newtonsoft.Json

''' <summary>
''' Writes the CancelRequest keys; the keys of its own are in FinishTransactionRequest.Keys.vb.
''' </summary>
Partial Public Class FinishTransactionRequest
    Inherits CancelRequest
End Class
