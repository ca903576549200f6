Imports Newtonsoft.Json

''' <summary>
''' Has no fields of its own and writes the CancelRequest keys unchanged.
''' </summary>
Partial Public Class StartTransactionRequest
    Inherits CancelRequest
End Class
