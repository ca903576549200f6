' Writes the single Command key that several request types here inherit. The Protected field lets
' subclasses set it directly.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class CommandBase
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
    Public Sub New()
    End Sub
End Class
