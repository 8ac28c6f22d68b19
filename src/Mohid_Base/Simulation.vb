''' <summary>
''' One simulation: its folder, the model it runs, its runs and its grid data files.
''' </summary>
Public Class Simulation
    Public Enum SimulationTypes
        MohidWater
        MohidLand
        MohidRiver
    End Enum

    Public SimID As Integer
    'The simulation this one is nested in, 0 for none
    Public PrevID As Integer
    'The simulation's folder, relative to the root folder
    Public SimDir As String
    Public SimulationType As SimulationTypes
    'Collection of Run
    Public Runs As New Collection
    Public txtBathymetry As New TextBox
    Public txtSedimentGridData As New TextBox
    Public txtTidal As New TextBox
End Class
