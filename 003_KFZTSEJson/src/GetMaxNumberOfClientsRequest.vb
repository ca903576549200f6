' Declares no members, so the inherited Command key is all it sends.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetMaxNumberOfClientsRequest
    Inherits CommandBase
End Class
