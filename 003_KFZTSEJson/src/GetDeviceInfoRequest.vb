Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceInfoRequest
    ''' <summary>
    ''' Command is the only serialized key for this request.
    ''' </summary>
    <JsonProperty("Command")>
    Public Property Command As String

End Class
