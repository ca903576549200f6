' Carries a password change as JSON with Command, UserID, OldPassword and NewPassword keys. It
' declares its own Command rather than inheriting CommandBase, so changes to CommandBase do not
' reach it.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ChangePasswordRequest

    ''' <summary>
    ''' These fields are Private, unlike CommandBase's, so a derived class can reach them only
    ''' through the properties.
    ''' </summary>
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

    Private _UserID As String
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
    ''' Both passwords go out as plain JSON strings. Nothing here checks them or compares old with
    ''' new before sending.
    ''' </summary>
    Private _OldPassword As String
    <JsonProperty("OldPassword")>
    Public Property OldPassword As String
        Get
            Return _OldPassword
        End Get
        Set(ByVal value As String)
            _OldPassword = value
        End Set
    End Property

    Private _NewPassword As String
    ''' <summary>
    ''' ErrorDefinition names codes 30 and 34 for a wrong password and a new password equal to the
    ''' old one.
    ''' </summary>
    <JsonProperty("NewPassword")>
    Public Property NewPassword As String
        Get
            Return _NewPassword
        End Get
        Set(ByVal value As String)
            _NewPassword = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
