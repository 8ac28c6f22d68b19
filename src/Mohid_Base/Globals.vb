''' <summary>
''' The program's state, filled by the caller.
''' </summary>
Public Module Globals
    'Collection of Simulation
    Public Simulations As New Collection
    Public lOptions As New Options
End Module
