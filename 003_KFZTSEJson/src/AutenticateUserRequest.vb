' Carries a user login as a JSON object with Command, UserID and PIN keys. Under OptIn, only these
' three JsonProperty members are written or read.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class AutenticateUserRequest
    Protected _Command As String
    <JsonProperty("Command")>
    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property

    Protected _UserID As String
    <JsonProperty("UserID")>
    Public Property UserID As String
        Get
            Return _UserID
        End Get
        Set(ByVal value As String)
            _UserID = value
        End Set
    End Property

    ''' <summary>
    ''' PIN is a String, so leading zeros survive the round trip: "0042" is sent as "0042", where an
    ''' Integer would send 42.
    ''' </summary>
    Protected _PIN As String
    <JsonProperty("PIN")>
    Public Property PIN As String
        Get
            Return _PIN
        End Get
        Set(ByVal value As String)
            _PIN = value
        End Set
    End Property

    Public Sub New()
    End Sub


End Class
