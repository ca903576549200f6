' Status request that carries only an admin password.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusRequestAdmin
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Password")>
    Public Property Password As String

End Class
