Imports Newtonsoft.Json

''' <summary>
''' Has the same keys as CancelRequest; only the Command value can tell it apart on the wire.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class FinishTransactionRequest
    Inherits CancelRequest
End Class
