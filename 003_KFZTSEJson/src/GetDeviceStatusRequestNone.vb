' Status request that carries the command alone.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusRequestNone
    <JsonProperty("Command")>
    Public Property Command As String

End Class
