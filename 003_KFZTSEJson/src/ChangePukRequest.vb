Imports Newtonsoft.Json

''' <summary>
''' Has no UserID key, unlike ChangePasswordRequest; only Command, OldPuk and NewPuk are written.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class ChangePukRequest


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

    Private _OldPuk As String
    <JsonProperty("OldPuk")>
    Public Property OldPuk As String
        Get
            Return _OldPuk
        End Get
        Set(ByVal value As String)
            _OldPuk = value
        End Set
    End Property

    Private _NewPuk As String
    ''' <summary>
    ''' Codes 28, 31, 33 and 35 in ErrorDefinition name the PUK errors, including a new PUK equal to
    ''' the old one.
    ''' </summary>
    <JsonProperty("NewPuk")>
    Public Property NewPuk As String
        Get
            Return _NewPuk
        End Get
        Set(ByVal value As String)
            _NewPuk = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class
