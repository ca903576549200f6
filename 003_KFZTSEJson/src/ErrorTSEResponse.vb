' Reads an error reply with Command, Status, Code and Desc keys. Code holds the number to test
' against ErrorDefinition constants, and Desc is a string beside it.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ErrorTSEResponse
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

    Private _Status As String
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
    ''' A JSON null cannot fit a non-nullable Integer, so Newtonsoft throws while reading. A quoted
    ''' number such as "30" is converted to 30.
    ''' </summary>
    Private _Code As Integer
    ''' <summary>
    ''' Code is an Integer, so a reply with no Code key reads as 0, a value no ErrorDefinition
    ''' constant uses.
    ''' </summary>
    <JsonProperty("Code")>
    Public Property Code As Integer
        Get
            Return _Code
        End Get
        Set(ByVal value As Integer)
            _Code = value
        End Set
    End Property


    ''' <summary>
    ''' A String, left Nothing when the key is absent.
    ''' </summary>
    Private _Desc As String
    <JsonProperty("Desc")>
    Public Property Desc As String
        Get
            Return _Desc
        End Get
        Set(ByVal value As String)
            _Desc = value
        End Set
    End Property

    Public Sub New()
    End Sub


End Class
