Imports Newtonsoft.Json

''' <summary>
''' Carries only Command and Status. It does not inherit CommandBase, so it cannot stand in where a
''' CommandBase is expected.
''' </summary>
Partial Public Class InitializeTSEResponse
    Public Sub New()
    End Sub

End Class
