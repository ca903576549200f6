' Writes only the inherited Command key and adds no members of its own.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetCurrentNumberOfClientsRequest
    Inherits CommandBase
End Class
