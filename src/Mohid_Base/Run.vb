''' <summary>
''' One run of a simulation and the modules it uses.
''' </summary>
Public Class Run
    Public RunID As Integer
    'The run this one starts from, 0 for none
    Public PrevID As Integer
    'Collection of MohidModule
    Public Modules As New Collection
    Public txtRunName As New TextBox
End Class
