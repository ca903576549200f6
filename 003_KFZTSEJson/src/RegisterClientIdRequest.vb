Imports Newtonsoft.Json

''' <summary>
''' Adds Id to the inherited Command; ApiClasses.vb adds ClientID, Password and a Command of its own
''' in place of the inherited one. Like DeregisterClientIDRequest, the caller sends the identifier
''' under ClientID.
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
