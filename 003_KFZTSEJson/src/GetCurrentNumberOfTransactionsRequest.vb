' Serializes to a JSON object holding only the inherited Command key.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetCurrentNumberOfTransactionsRequest
    Inherits CommandBase
End Class
