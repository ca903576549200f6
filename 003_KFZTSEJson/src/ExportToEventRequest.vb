' JSON body asking for an export of the given type to an event.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportToEventRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Type")>
    Public Property Type As String
End Class
