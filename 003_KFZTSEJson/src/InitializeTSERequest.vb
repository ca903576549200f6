Imports Newtonsoft.Json

''' <summary>
''' Takes Command and Password from RegisterClientIdRequest; Description is in gartedorFiskal_c_DataContracts.vb.
''' </summary>
Partial Public Class InitializeTSERequest
    Inherits RegisterClientIdRequest
End Class
