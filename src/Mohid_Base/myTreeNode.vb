''' <summary>
''' A tree node that stands for a simulation, or for one run of a simulation.
''' </summary>
Public Class myTreeNode
    Inherits TreeNode

    Public TreeType As myTree
    Public SimulationID As Integer
    Public RunID As Integer

    ''' <summary>
    ''' TreeNode.Clone makes the copy and its children through this type but copies only the
    ''' TreeNode's own values, so the kind and the IDs are copied here.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim NewNode As myTreeNode = CType(MyBase.Clone, myTreeNode)

        NewNode.TreeType = TreeType
        NewNode.SimulationID = SimulationID
        NewNode.RunID = RunID
        Return NewNode
    End Function
End Class
