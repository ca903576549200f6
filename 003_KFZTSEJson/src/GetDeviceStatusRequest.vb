' Adds nothing to CommandBase, so its JSON carries only Command.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusRequest
    Inherits CommandBase
End Class
