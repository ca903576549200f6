' Status request that carries only a client ID.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusRequestClient
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("ClientID")>
    Public Property ClientID As String

End Class
