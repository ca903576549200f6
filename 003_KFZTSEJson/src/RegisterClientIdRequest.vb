Imports Newtonsoft.Json

''' <summary>
''' Adds Id to the inherited Command. DeregisterClientIDRequest sends its identifier under ClientID
''' instead.
''' </summary>
Partial Public Class RegisterClientIdRequest
    Inherits CommandBase
    Protected _Id As String
    ' Identifer of the cash register
    <JsonProperty("Id")>
    Public Property Id As String
        Get
            Return _Id
        End Get
        Set(ByVal value As String)
            _Id = value
        End Set
    End Property
End Class
