''' <summary>
''' Holds six VAT category codes, 1 to 6, as Const members read through the class name.
''' </summary>
Public NotInheritable Class VAT_Rate
    Public Const VAT_NORMAL_RATE As Integer = 1
    Public Const VAT_REDUCED_RATE_1 As Integer = 2
    Public Const VAT_REDUCED_RATE_2 As Integer = 3
    Public Const VAT_ZERO_RATE As Integer = 4
    Public Const VAT_FLAT_RATE As Integer = 5
    Public Const VAT_NONE_RATE As Integer = 6
End Class
