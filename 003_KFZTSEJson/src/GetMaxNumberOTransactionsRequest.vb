' A CommandBase with no extra keys, so only Command is written.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetMaxNumberOTransactionsRequest
    Inherits CommandBase
End Class
