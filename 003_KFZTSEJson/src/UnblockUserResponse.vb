Imports System
Imports Newtonsoft.Json

''' <summary>
''' UnblockUser
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class UnblockUserResponse

  ''' <remarks>immer "UnblockUser"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <remarks>immer "OK" </remarks>
  <JsonProperty("Status")>
  Public Property Status As String

End Class
