' Status request that carries both an admin password and a client ID.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusRequestAdminClient
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Password")>
    Public Property Password As String
    <JsonProperty("ClientID")>
    Public Property ClientID As String

End Class
