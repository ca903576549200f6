' JSON reply to an export command, giving a status and the export's ID.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportResponse
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Status")>
    Public Property Status As String
    ''' <summary>
    ''' An ID that is negative or above UInteger.MaxValue fails to deserialize.
    ''' </summary>
    <JsonProperty("ExportID")>
    Public Property ExportID As UInteger
End Class
