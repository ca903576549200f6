Imports System
Imports Newtonsoft.Json

''' <summary>
''' UpdateTime
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class UpdateTimeRequest

  ''' <remarks>immer "UpdateTime"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <remarks>immer "&lt;PASSWORD&gt;"</remarks>
  <JsonProperty("Password")>
  Public Property Password As String
End Class
