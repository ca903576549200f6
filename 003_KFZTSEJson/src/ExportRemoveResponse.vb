' JSON reply to a removal command, carrying the command echo and a status string.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportRemoveResponse
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Status")>
    Public Property Status As String
End Class
