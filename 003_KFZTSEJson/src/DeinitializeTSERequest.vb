' Carries Command and Password as a JSON object. It stands alone rather than inheriting
' CommandBase, so its Command is a separate Private field.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class DeinitializeTSERequest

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
    ''' Sent as a plain JSON string, with no checks here.
    ''' </summary>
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
