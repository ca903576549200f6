Imports Newtonsoft.Json

''' <summary>
''' Writes the CancelRequest keys; the keys of its own are in StartTransactionRequest.Keys.vb.
''' </summary>
Partial Public Class StartTransactionRequest
    Inherits CancelRequest
End Class
