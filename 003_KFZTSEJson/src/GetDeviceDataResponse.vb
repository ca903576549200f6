' JSON reply holding one named device-data item, with its value as text and a length.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceDataResponse
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Status")>
    Public Property Status As String
    <JsonProperty("Name")>
    Public Property Name As String
    <JsonProperty("Value")>
    Public Property Value As String
    ''' <summary>
    ''' A negative length, or one above UInt32.MaxValue, fails to deserialize.
    ''' </summary>
    <JsonProperty("Length")>
    Public Property Length As UInt32
End Class
