''' <summary>
''' The caller's part for the two forms: a small project of a MohidWater root simulation with a
''' MohidLand child simulation, two runs each, then the splash and the Launch dialog.
''' </summary>
Public Module Example

    'The only argument is the root folder, ending with a path separator
    Public Sub Main(ByVal Args() As String)
        Dim RootNode As myTreeNode = BuildProject(Args(0))

        Call New Splash().ShowDialog()
        Console.WriteLine(New ExecuteMohid(RootNode, Args(0)).ShowDialog().ToString())
    End Sub

    ''' <summary>
    ''' Fills lOptions and Simulations, makes each simulation's data and exe folders under RootDir
    ''' and returns the matching tree, whose root node's children are the top-level simulations.
    ''' </summary>
    Public Function BuildProject(ByVal RootDir As String) As myTreeNode
        Dim RootNode As New myTreeNode

        lOptions.MohidWater = RootDir & "Water\exe\MohidWater.exe"
        lOptions.MohidLand = RootDir & "Land\exe\MohidLand.exe"
        lOptions.MohidRiver = RootDir & "River\exe\MohidRiver.exe"
        Simulations.Clear()

        Dim WaterNode As myTreeNode = AddSimulation(RootNode, RootDir, 1, 0, "Water", Simulation.SimulationTypes.MohidWater, "Hydrodynamic")
        AddSimulation(WaterNode, RootDir, 2, 1, "Land", Simulation.SimulationTypes.MohidLand, "Basin")
        Return RootNode
    End Function

    'Adds a simulation with two linked runs, each with one module, and its node with the runs first
    Private Function AddSimulation(ByVal ParentNode As myTreeNode, ByVal RootDir As String, ByVal SimID As Integer, ByVal PrevID As Integer, ByVal SimDir As String, ByVal SimType As Simulation.SimulationTypes, ByVal BaseName As String) As myTreeNode
        Dim NewSim As New Simulation With {.SimID = SimID, .PrevID = PrevID, .SimDir = SimDir, .SimulationType = SimType}
        Dim SimNode As New myTreeNode With {.Text = SimDir, .TreeType = myTree.TreeSimulation, .SimulationID = SimID}

        NewSim.txtBathymetry.Text = RootDir & SimDir & "\data\Bathymetry.dat"
        For RunID As Integer = 1 To 2
            Dim NewRun As New Run With {.RunID = RunID, .PrevID = RunID - 1}
            NewRun.txtRunName.Text = "Run " & RunID
            NewRun.Modules.Add(New MohidModule With {.InUse = True, .BaseName = BaseName,
                .DataKeyWord = "IN_MODEL", .DataFile = SimDir & "\data\" & BaseName & "_" & RunID & ".dat",
                .FinalKeyWord = "OUT_FIN", .FinalFile = SimDir & "\res\" & BaseName & "_" & RunID & ".fin",
                .PreviousKeyword = "IN_CNDI"})
            NewSim.Runs.Add(NewRun)
            SimNode.Nodes.Add(New myTreeNode With {.Text = NewRun.txtRunName.Text, .TreeType = myTree.TreeRun, .SimulationID = SimID, .RunID = RunID})
        Next RunID
        Simulations.Add(NewSim)
        ParentNode.Nodes.Add(SimNode)

        System.IO.Directory.CreateDirectory(RootDir & SimDir & "\data")
        System.IO.Directory.CreateDirectory(RootDir & SimDir & "\exe")
        Return SimNode
    End Function
End Module
