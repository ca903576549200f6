Imports Newtonsoft.Json

''' <summary>
''' Writes Command, Description and Password, declared in gartedorFiskal_c_DataContracts.vb, and the
''' Id and ClientID inherited from RegisterClientIdRequest, whose Command and Password its own replace.
''' </summary>
Partial Public Class InitializeTSERequest
    Inherits RegisterClientIdRequest
End Class
