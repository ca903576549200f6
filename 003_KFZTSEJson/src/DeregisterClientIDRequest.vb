' Carries Command, ClientID and Password. It repeats Command instead of inheriting CommandBase, so
' its JSON has the same Command key, but the type cannot be passed where a CommandBase is
' expected.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class DeregisterClientIDRequest

    Private _Command As String
    <JsonProperty("Command")>
    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property

    ''' <summary>
    ''' The key is ClientID, whereas UnregisterClientIdReqest sends Id.
    ''' </summary>
    Private _ClientID As String
    <JsonProperty("ClientID")>
    Public Property ClientID As String
        Get
            Return _ClientID
        End Get
        Set(ByVal value As String)
            _ClientID = value
        End Set
    End Property

    Private _Password As String
    <JsonProperty("Password")>
    Public Property Password As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
