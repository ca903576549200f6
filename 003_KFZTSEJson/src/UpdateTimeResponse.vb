Imports System
Imports Newtonsoft.Json

''' <summary>
''' UpdateTime
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class UpdateTimeResponse

  ''' <remarks>immer "UpdateTime"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <remarks>immer "OK" </remarks>
  <JsonProperty("Status")>
  Public Property Status As String

End Class
