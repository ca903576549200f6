' Adds no members, so it writes exactly what StartTransactionRequest writes.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class DefaultTseStartTransactionRequest
    Inherits StartTransactionRequest
End Class
