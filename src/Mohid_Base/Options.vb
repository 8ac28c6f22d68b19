''' <summary>
''' The paths of the three model programs.
''' </summary>
Public Class Options
    Public MohidWater As String
    Public MohidLand As String
    Public MohidRiver As String
End Class
