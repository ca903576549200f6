' JSON reply to a device-info request. GetDeviceInfoResponse holds a DeviceInfo object, and that
' object nests InfoParameters under the "Parameters" key. Json.NET fills the whole tree in one
' deserialization pass. A key that is absent leaves its property at the default value: Nothing for
' objects, strings and arrays, and 0 for numbers.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceInfoResponse
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Status")>
    Public Property Status As String
    ''' <summary>
    ''' Stays Nothing when the reply has no "DeviceInfo" object, so check it before reading nested
    ''' fields.
    ''' </summary>
    <JsonProperty("DeviceInfo")>
    Public Property DeviceInfo As DeviceInfo

End Class
''' <summary>
''' The Title setting does not set the JSON key. The key comes from the JsonProperty on
''' DeviceInfo.Parameters.
''' </summary>
<JsonObject(MemberSerialization.OptIn, Title:="Parameters")>
Public Class InfoParameters
    <JsonProperty("MaxNumberOfOpenTransactions")>
    Public Property MaxNumberOfOpenTransactions As UInt32
    <JsonProperty("MaxNumberOfClients")>
    Public Property MaxNumberOfClients As UInt32
    <JsonProperty("UpdateTimeInterval")>
    Public Property UpdateTimeInterval As UInt32
    ''' <summary>
    ''' Read from a JSON array of strings. Stays Nothing if the key is absent.
    ''' </summary>
    <JsonProperty("SupportedTransactionUpdateVariants")>
    Public Property SupportedTransactionUpdateVariants As String()


End Class

<JsonObject(MemberSerialization.OptIn)>
Public Class DeviceInfo
    <JsonProperty("LoaderFirmwareVersion")>
    Public Property LoaderFirmwareVersion As String
    <JsonProperty("FirmwareVersion")>
    Public Property FirmwareVersion As String
    <JsonProperty("APIVersion")>
    Public Property APIVersion As String
    <JsonProperty("CryptoVersion")>
    Public Property CryptoVersion As String
    <JsonProperty("TimeFormat")>
    Public Property TimeFormat As String
    ''' <summary>
    ''' Both IDs are unsigned, so a negative number in the reply makes deserialization fail.
    ''' </summary>
    <JsonProperty("CountryID")>
    Public Property CountryID As UInt32
    <JsonProperty("HardwareID")>
    Public Property HardwareID As UInt32
    <JsonProperty("SerialNumber")>
    Public Property SerialNumber As String
    <JsonProperty("ProductSerialNumber")>
    Public Property ProductSerialNumber As String
    <JsonProperty("Parameters")>
    Public Property Parameters As InfoParameters

End Class
