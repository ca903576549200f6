' JSON body sent with a command, a type and an export-removal value. Under OptIn only the
' JsonProperty-tagged members are written.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportAllToEventRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Type")>
    Public Property Type As String
    ''' <summary>
    ''' This is a string here, while ExportRemoveRequest sends ExportRemove as a Boolean.
    ''' </summary>
    <JsonProperty("ExportRemove")>
    Public Property ExportRemove As String
End Class
