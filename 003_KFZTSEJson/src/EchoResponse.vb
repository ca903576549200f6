' Reads an echo reply with Command, Status and EchoedMessage keys. It does not inherit
' CommandBase, so Command here is a field of its own.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class EchoResponse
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

    Protected _Status As String
    <JsonProperty("Status")>
    Public Property Status As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property

    ''' <summary>
    ''' A missing key gives Nothing, so compare with String.Equals or test for Nothing rather than
    ''' calling a method on it.
    ''' </summary>
    Protected _EchoedMessage As String
    <JsonProperty("EchoedMessage")>
    Public Property EchoedMessage As String
        Get
            Return _EchoedMessage
        End Get
        Set(ByVal value As String)
            _EchoedMessage = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class
