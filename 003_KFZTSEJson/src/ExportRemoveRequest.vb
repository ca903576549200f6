' JSON body for a removal command that carries a password, a byte count and a removal flag. Under
' OptIn only the tagged properties are serialized.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportRemoveRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Password")>
    Public Property Password As String
    <JsonProperty("NumberOfBytes")>
    Public Property NumberOfBytes As Integer
    ''' <summary>
    ''' Left unset, this is written as false.
    ''' </summary>
    <JsonProperty("ExportRemove")>
    Public Property ExportRemove As Boolean

End Class
