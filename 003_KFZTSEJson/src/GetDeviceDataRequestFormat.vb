' JSON body asking for a named device-data item in a requested format.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceDataRequestFormat
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Name")>
    Public Property Name As String
    <JsonProperty("Format")>
    Public Property Format As String
End Class
