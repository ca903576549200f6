' Builds a nested JSON command for copying a tar file, shaped
' {"header":{"target":T},"body":{"method":M,"params":{"host":H,"filename":F}}}. Unlike the other
' requests, it uses lower-case keys, has no top-level Command and does not derive from
' CommandBase. CommandCopyTarFile holds a TarHeader and a TarBody, and TarBody holds the TarParams
' leaf.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class CommandCopyTarFile

    ''' <summary>
    ''' New creates none of the nested objects. Assign Header, body and body.params before
    ''' serializing, or default settings write those keys as null.
    ''' </summary>
    Private _Header As TarHeader
    <JsonProperty("header")>
    Public Property Header As TarHeader
        Get
            Return _Header
        End Get
        Set(ByVal value As TarHeader)
            _Header = value
        End Set
    End Property

    ''' <summary>
    ''' When reading a reply that lacks the body key, this stays Nothing, so body.params.host would
    ''' throw NullReferenceException; check each level first.
    ''' </summary>
    Private _body As TarBody
    <JsonProperty("body")>
    Public Property body As TarBody
        Get
            Return _body
        End Get
        Set(ByVal value As TarBody)
            _body = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class

<JsonObject(MemberSerialization.OptIn)>
Public Class TarHeader
    Private _target As String
    <JsonProperty("target")>
    Public Property target As String
        Get
            Return _target
        End Get
        Set(ByVal value As String)
            _target = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class


<JsonObject(MemberSerialization.OptIn)>
Public Class TarBody

    Private _method As String
    <JsonProperty("method")>
    Public Property method As String
        Get
            Return _method
        End Get
        Set(ByVal value As String)
            _method = value
        End Set
    End Property

    Private _params As TarParams
    <JsonProperty("params")>
    Public Property params As TarParams
        Get
            Return _params
        End Get
        Set(ByVal value As TarParams)
            _params = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class

''' <summary>
''' This is the leaf of the tree. Host and filename are plain strings, and no path or host checking
''' happens here.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class TarParams

    Private _host As String
    <JsonProperty("host")>
    Public Property host As String
        Get
            Return _host
        End Get
        Set(ByVal value As String)
            _host = value
        End Set
    End Property

    Private _filename As String
    <JsonProperty("filename")>
    Public Property filename As String
        Get
            Return _filename
        End Get
        Set(ByVal value As String)
            _filename = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class
