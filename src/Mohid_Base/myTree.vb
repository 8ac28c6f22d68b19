''' <summary>
''' The kinds of node in a simulation tree.
''' </summary>
Public Enum myTree
    TreeSimulation
    TreeRun
End Enum
