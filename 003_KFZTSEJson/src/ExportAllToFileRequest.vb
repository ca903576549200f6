' Carries an export-to-file command with Command, Type, Filename, ExportRemove and Password keys.
' It declares its own Command instead of inheriting CommandBase.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ExportAllToFileRequest


    ' Executed Command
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
    ''' Type is free text, and nothing here limits which values are sent.
    ''' </summary>
    Private _Type As String
    <JsonProperty("Type")>
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property

    ' File to export
    Private _Filename As String
    <JsonProperty("Filename")>
    Public Property Filename As String
        Get
            Return _Filename
        End Get
        Set(ByVal value As String)
            _Filename = value
        End Set
    End Property

    ''' <summary>
    ''' As a Boolean, it is always written as true or false and never left out. A new instance sends
    ''' false until set, and reading a reply without the key also yields false.
    ''' </summary>
    Private _ExportRemove As Boolean
    <JsonProperty("ExportRemove")>
    Public Property ExportRemove As Boolean
        Get
            Return _ExportRemove
        End Get
        Set(ByVal value As Boolean)
            _ExportRemove = value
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
