' Describes the JSON body of an UnblockUser request; with opt-in serialization, only properties
' marked JsonProperty are read or written, under the names given there.
Imports System
Imports Newtonsoft.Json

''' <summary>
''' UnblockUser
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class UnblockUserRequest

  ''' <remarks>immer "UnblockUser"</remarks>
  <JsonProperty("Command")>
  Public Property Command As String

  ''' <summary>
  ''' Unlike its neighbours, UserID has no fixed-value remark, so it carries whatever value the
  ''' caller assigns.
  ''' </summary>
  <JsonProperty("UserID")>
  Public Property UserID As String

  ''' <remarks>immer "&lt;PUK&gt;"</remarks>
  <JsonProperty("Puk")>
  Public Property Puk As String

  ''' <remarks>immer "neus Passwort"</remarks>
  <JsonProperty("NewPassword")>
  Public Property NewPassword As String
End Class
