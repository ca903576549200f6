' JSON body asking for one named device-data item.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceDataRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Name")>
    Public Property Name As String
End Class
