Imports Newtonsoft.Json

''' <summary>
''' Command and Status only. No identifier is returned, so the caller keeps the Id it sent.
''' </summary>
Partial Public Class RegisterClientIdResponse
    Public Sub New()
    End Sub


End Class
