' Lets the user choose runs from a copy of the simulation tree and turns them into a batch script
' that runs the MohidWater, MohidLand or MohidRiver executable, which it can also launch. On OK,
' IterateThroughTree walks the single checked top-level node depth-first. Along the way it may
' write a Tree.dat listing simulation exe folders and calls WriteNomFichs for each checked run.
' WriteNomFichs may write a Nomfich file and always queues a RunExecution in RunsToExecute.
' ButtonOK_Click then reads that queue, grouped by consecutive simulation ID, and writes copy, cd
' and executable lines for each run index. Checking a node in the tree also checks every
' simulation-type ancestor.
Imports Mohid_Base

Public Class ExecuteMohid
    ''' <summary>
    ''' Prefix joined directly to relative paths (simulation dirs, batch file name, module files)
    ''' with no separator added, so it is expected to end with a backslash.
    ''' </summary>
    Private RootDir As String
    ''' <summary>
    ''' 1-based VB Collection filled by WriteNomFichs in tree-walk order; the batch-writing code
    ''' relies on that order to group runs by simulation.
    ''' </summary>
    Private RunsToExecute As New Collection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The root node itself is not shown; only the direct children of a clone of RootNode are
    ''' cloned again and added as top-level nodes of TreeView1.
    ''' </summary>
    Public Sub New(ByVal RootNode As myTreeNode, ByVal lRootDir As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Dim RootClone As myTreeNode
        Dim CurTreeNode As myTreeNode

        RootClone = CType(RootNode.Clone, myTreeNode)
        CurTreeNode = CType(RootClone.FirstNode, myTreeNode)

        'Loop for all the nodes in the right hand side tree view
        Do Until IsNothing(CurTreeNode)
            TreeView1.Nodes.Add(CurTreeNode.Clone)
            CurTreeNode = CType(CurTreeNode.NextNode, myTreeNode)
        Loop

        RootDir = lRootDir
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim CurTreeNode As myTreeNode
        Dim CurSim As Simulation
        Dim NoOfChecked As Integer

        'First Check if the user selected a root simulation
        NoOfChecked = 0
        ' Only top-level nodes are counted, and exactly one must be checked, so the loop below
        ' writes at most one batch file.
        CurTreeNode = CType(TreeView1.Nodes(0), myTreeNode)
        Do Until IsNothing(CurTreeNode)
            If CurTreeNode.Checked Then NoOfChecked += 1
            CurTreeNode = CType(CurTreeNode.NextNode, myTreeNode)
        Loop
        If NoOfChecked <> 1 Then
            MsgBox("You must select exactly one Root Simulation", MsgBoxStyle.Information, "Information")
            Exit Sub
        End If


        ' Cleared so that pressing OK again, for example after a validation error, does not append
        ' the same runs a second time.
        RunsToExecute.Clear()
        'Loop for all the child nodes
        CurTreeNode = CType(TreeView1.Nodes(0), myTreeNode)
        Do Until IsNothing(CurTreeNode)
            If CurTreeNode.Checked Then
                ' If there is a child tree node (Run) selected run it
                If chkRunMohid.Checked Then
                    ' The Tree.dat file goes in the exe folder named after the checked node's
                    ' text, under RootDir.
                    Dim OutTreeFile As New OutData(RootDir & CurTreeNode.Text & "\exe\" & "Tree.dat")
                    IterateThroughTree(CurTreeNode, 1, OutTreeFile)
                    OutTreeFile.Finish()
                Else
                    IterateThroughTree(CurTreeNode, 1)
                End If

                'Open the file to write
                Dim MohidRun As New OutData(RootDir & txtBatchFile.Text)

                ' The batch file was opened before the checks below, so the error path must also
                ' call Finish on it.
                Dim i, j, k As Integer
                Dim CurSimID As Integer
                Dim CurExePath As String
                Dim LogFile As String
                ' One counter per super run (a block of consecutive queue entries with the same
                ' SimID), sized by the number of simulations.
                Dim SimExecutions(Simulations.Count - 1) As Integer
                Dim NoOfSuperRuns, NoOfRuns As Integer
                Dim PrevSimID As Integer
                Dim CurRunExec As RunExecution

                ' A new super run starts whenever SimID differs from the previous entry. Example:
                ' queue SimIDs 1,1,2,2 gives NoOfSuperRuns = 2 and SimExecutions = {2,2}.
                NoOfSuperRuns = 0 : PrevSimID = -1
                For Each CurRunExec In RunsToExecute
                    If CurRunExec.SimID <> PrevSimID Then
                        NoOfSuperRuns += 1
                        PrevSimID = CurRunExec.SimID
                    End If

                    SimExecutions(NoOfSuperRuns - 1) += 1
                Next CurRunExec

                NoOfRuns = 0
                For i = 0 To Simulations.Count - 1
                    NoOfRuns = Math.Max(SimExecutions(i), NoOfRuns)
                Next i

                For i = 0 To Simulations.Count - 1
                    ' Unused slots stay zero and are ignored. Example: {2,2,0} passes with
                    ' NoOfRuns = 2, while {3,2} is rejected.
                    If (SimExecutions(i) <> 0) And (SimExecutions(i) <> NoOfRuns) Then
                        MsgBox("You must select the same amount of runs in each simulation", MsgBoxStyle.Critical, "Error")
                        MohidRun.Finish()
                        Exit Sub
                    End If
                Next i

                For j = 1 To NoOfRuns
                    CurExePath = ""
                    For k = 1 To NoOfSuperRuns
                        ' Each super run holds NoOfRuns consecutive entries, so this picks the
                        ' j-th run of the k-th block. Example: NoOfRuns = 3, j = 2, k = 2 gives
                        ' item 5.
                        CurSimID = CType(RunsToExecute.Item(j + (k - 1) * NoOfRuns), RunExecution).SimID
                        ' Each k overwrites CurExePath, so the executable kept is the one for the
                        ' last super run's simulation type; any other type leaves the previous
                        ' value unchanged.
                        For Each CurSim In Simulations
                            If CurSim.SimID = CurSimID Then
                                If CurSim.SimulationType = Simulation.SimulationTypes.MohidWater Then
                                    CurExePath = lOptions.MohidWater
                                ElseIf CurSim.SimulationType = Simulation.SimulationTypes.MohidLand Then
                                    CurExePath = lOptions.MohidLand
                                ElseIf CurSim.SimulationType = Simulation.SimulationTypes.MohidRiver Then
                                    CurExePath = lOptions.MohidRiver
                                End If
                            End If
                        Next CurSim
                    Next k

                    If chkRunMohid.Checked Then
                        For k = 1 To NoOfSuperRuns
                            ' These copy commands place each simulation's Nomfich_<RunID>.dat as
                            ' Nomfich.dat in its exe folder before the executable starts.
                            MohidRun.WriteDataLine(RunsToExecute.Item(j + (k - 1) * NoOfRuns).CopyCommand)
                        Next k

                        ' A cd alone does not change the drive in cmd, so the next line writes the
                        ' drive part of RootDir (for example "C:") to switch to it.
                        MohidRun.WriteDataLine("cd """ & RootDir & CurTreeNode.Text & "\exe" & """")
                        MohidRun.WriteDataLine(RootDir.Substring(0, 2))
                    End If
                    ' With RadioFile selected, or without running the model, the program's output
                    ' goes to a log file.
                    If chkRunMohid.Checked And RadioScreen.Checked Then
                        MohidRun.WriteDataLine("""" & CurExePath & """")
                    Else
                        ' The log name uses the RunID of queue item j, which is the j-th run of
                        ' the first super run. For RunID 4 this gives Display_Run4.log. Variable i
                        ' is reused here only as scratch.
                        i = RunsToExecute.Item(j).RunID
                        LogFile = "Display_Run" & CStr(i) & ".log"

                        MohidRun.WriteDataLine("""" & CurExePath & """" & " > " & LogFile)
                    End If
                Next j

                ' Keeps the console window open after the runs finish.
                MohidRun.WriteDataLine("pause")
                MohidRun.Finish()
            End If

            CurTreeNode = CType(CurTreeNode.NextNode, myTreeNode)
        Loop

        If CheckLaunch.Checked Then
            Dim myProcess As New Process()

            myProcess.StartInfo.FileName = RootDir & txtBatchFile.Text

            myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            myProcess.Start()

            ' PriorityClass can only be set once the process exists, so it is set after Start.
            If RadioLow.Checked Then
                myProcess.PriorityClass = ProcessPriorityClass.BelowNormal
            End If
        End If

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' With a TreeFile, an unchecked simulation node ends the walk of its whole subtree. Without
    ''' one, every node is visited and only checked run nodes have an effect. The pre-order visiting
    ''' sequence sets the order of RunsToExecute.
    ''' </summary>
    Private Sub IterateThroughTree(ByVal CurNode As myTreeNode, ByVal TreeLevel As Integer, Optional ByVal TreeFile As OutData = Nothing)
        Dim CurTreeNode As myTreeNode

        If Not IsNothing(TreeFile) AndAlso CurNode.TreeType = myTree.TreeSimulation Then
            If Not CurNode.Checked Then Exit Sub
            WriteTreeFile(CurNode.SimulationID, TreeFile, TreeLevel)
        End If

        If CurNode.TreeType = myTree.TreeRun And CurNode.Checked Then
            WriteNomFichs(CurNode.SimulationID, CurNode.RunID)
        End If

        CurTreeNode = CType(CurNode.FirstNode, myTreeNode)

        'If is finished now go to next node and to the sons
        Do Until IsNothing(CurTreeNode)
            ' Only simulation children go one level deeper; runs and other nodes keep the parent's
            ' level. Example: a child simulation under the level-1 root is written at level 2.
            If CurTreeNode.TreeType = myTree.TreeSimulation Then
                IterateThroughTree(CurTreeNode, TreeLevel + 1, TreeFile)
            Else
                IterateThroughTree(CurTreeNode, TreeLevel, TreeFile)
            End If
            CurTreeNode = CType(CurTreeNode.NextNode, myTreeNode)
        Loop

    End Sub

    'This procedure writes the various modules file names on the NomFichs file
    Private Sub WriteNomFichs(ByVal SimID As Integer, ByVal RunID As Integer)
        ' Simulation and run are found by linear search on their IDs.
        Dim CurRun, PrevRun As Run
        Dim CurSim As Simulation
        Dim CurModule, PrevModule As MohidModule

        'Select Current simulation object to write
        For Each CurSim In Simulations
            If CurSim.SimID = SimID Then Exit For
        Next CurSim

        'Select Current run object
        For Each CurRun In CurSim.Runs
            If CurRun.RunID = RunID Then Exit For
        Next CurRun

        ' PrevRun is looked up only when the run has a previous run; it supplies the final files
        ' that feed the PreviousKeyword entries below.
        If CurRun.PrevID <> 0 Then
            For Each PrevRun In CurSim.Runs
                If PrevRun.RunID = CurRun.PrevID Then Exit For
            Next PrevRun
        End If


        Dim NomFichs As OutData
        Dim CurRunExec As RunExecution

        ' The Nomfich file is written only when both boxes are checked. The RunExecution at the
        ' end is queued either way, so the batch copy commands always refer to
        ' Nomfich_<RunID>.dat.
        If CheckCreateNom.Checked And chkRunMohid.Checked Then
            'Open File to write
            NomFichs = New OutData(RootDir & CurSim.SimDir & "\data\" & "Nomfich_" & Format(RunID, "G") & ".dat")

            'Write Bathymetry File
            If CurSim.SimulationType = Simulation.SimulationTypes.MohidWater Then
                NomFichs.WriteDataLine("IN_BATIM", CurSim.txtBathymetry.Text)
                If CurSim.txtSedimentGridData.Text <> "" Then
                    NomFichs.WriteDataLine("IN_SEDIMENT", CurSim.txtSedimentGridData.Text)
                End If
                'Write the tide file
                If CurSim.txtTidal.Text <> "" Then
                    NomFichs.WriteDataLine("IN_TIDES", CurSim.txtTidal.Text)
                End If
            ElseIf CurSim.SimulationType = Simulation.SimulationTypes.MohidLand Then
                NomFichs.WriteDataLine("IN_BASIN", CurSim.txtBathymetry.Text)
            End If

            'Write Root Directory of Run
            NomFichs.WriteDataLine("ROOT", RootDir & CurSim.SimDir & "\res\")

            ' If the directory does not exist create it
            If Not System.IO.Directory.Exists(RootDir & CurSim.SimDir & "\res\" & "Run" & Format(CurRun.RunID, "G")) Then System.IO.Directory.CreateDirectory(RootDir & CurSim.SimDir & "\res\" & "Run" & Format(CurRun.RunID, "G"))
            ' The res and figures subfolders for the run are created in advance when missing.
            If Not System.IO.Directory.Exists(RootDir & CurSim.SimDir & "\figures\" & "Run" & Format(CurRun.RunID, "G")) Then System.IO.Directory.CreateDirectory(RootDir & CurSim.SimDir & "\figures\" & "Run" & Format(CurRun.RunID, "G"))

            'Write Results root directory with run number
            NomFichs.WriteDataLine("ROOT_SRT", RootDir & CurSim.SimDir & "\res\" & "Run" & Format(CurRun.RunID, "G") & "\")

            ' For all the modules write the input file and the others
            For Each CurModule In CurRun.Modules
                ' Modules not in use contribute no lines; transient and final entries are written
                ' only when their keyword is set.
                If CurModule.InUse Then
                    NomFichs.WriteDataLine(CurModule.DataKeyWord, RootDir & CurModule.DataFile)
                    If Not IsNothing(CurModule.TransientKeyWord) Then _
                        NomFichs.WriteDataLine(CurModule.TransientKeyWord, RootDir & CurModule.TransientFile)
                    If Not IsNothing(CurModule.FinalKeyWord) Then _
                        NomFichs.WriteDataLine(CurModule.FinalKeyWord, RootDir & CurModule.FinalFile)

                    'If there is a previous simulation that needs to be connected to this one
                    If Not IsNothing(CurModule.PreviousKeyword) Then
                        ' The previous run's module is matched by BaseName, and only the first
                        ' match is written.
                        If Not IsNothing(PrevRun) Then
                            For Each PrevModule In PrevRun.Modules
                                If PrevModule.BaseName.Equals(CurModule.BaseName) Then
                                    NomFichs.WriteDataLine(CurModule.PreviousKeyword, RootDir & PrevModule.FinalFile)
                                    Exit For
                                End If
                            Next PrevModule
                        End If
                    End If
                End If
            Next CurModule

            ' Optional diagnostics files go in the simulation's res folder, one per run ID.
            If ChkOutwatch.Checked Then NomFichs.WriteDataLine("OUTWATCH", RootDir & CurSim.SimDir & "\res\" & "Outwatch_" & Format(CurRun.RunID, "G") & ".txt")
            If ChkDTLog.Checked Then NomFichs.WriteDataLine("DT_LOG", RootDir & CurSim.SimDir & "\res\" & "DTLog_" & Format(CurRun.RunID, "G") & ".txt")
            NomFichs.Finish()


        End If

        ' Example for RunID 2: copy "<RootDir><SimDir>\data\Nomfich_2.dat"
        ' "<RootDir><SimDir>\exe\Nomfich.dat".
        CurRunExec = New RunExecution(CurSim.SimID, RunID, "copy """ & RootDir & CurSim.SimDir & "\data\" & "Nomfich_" & Format(RunID, "G") & ".dat" & """" & Space(1) & """" & RootDir & CurSim.SimDir & "\exe\Nomfich.dat" & """", CurRun.txtRunName.Text)
        RunsToExecute.Add(CurRunExec)

    End Sub

    ''' <summary>
    ''' Appends one line per checked simulation to Tree.dat: as many '+' as the tree level, followed
    ''' by the simulation's exe folder.
    ''' </summary>
    Private Sub WriteTreeFile(ByVal SimID As Integer, ByVal TreeFile As OutData, ByVal TreeLevel As Integer)
        Dim CurSim As Simulation
        Dim TreeString As String

        'Select Current simulation object to write
        For Each CurSim In Simulations
            If CurSim.SimID = SimID Then Exit For
        Next CurSim

        ' Comparing with Nothing tests against the type's default value, so the two header lines
        ' are written only for a simulation without a previous simulation.
        If CurSim.PrevID = Nothing Then
            TreeFile.WriteDataLine("Automatic Generated Tree File")
            TreeFile.WriteDataLine("by MOHID GUI")
        End If

        ' TreeString starts as Nothing, which string concatenation treats as empty. Example:
        ' TreeLevel 3 gives "+++".
        For Index As Integer = 1 To TreeLevel
            TreeString += "+"
        Next Index

        TreeFile.WriteDataLine(TreeString & RootDir & CurSim.SimDir & "\exe")
    End Sub

    ''' <summary>
    ''' Setting a parent's Checked raises AfterCheck again for that parent, which repeats the upward
    ''' walk. Unchecking a node does not change its parents or children.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        Dim CurTreeNode, ParentTreeNode As myTreeNode

        CurTreeNode = CType(e.Node, myTreeNode)

        If CurTreeNode.Checked Then
            'We want recursive checking, if we check a son ... check its parents
            ParentTreeNode = CType(CurTreeNode.Parent, myTreeNode)
            Do Until IsNothing(ParentTreeNode)
                If ParentTreeNode.TreeType = myTree.TreeSimulation Then ParentTreeNode.Checked = True
                ParentTreeNode = CType(ParentTreeNode.Parent, myTreeNode)
            Loop
        End If
    End Sub


    Private Sub ExecuteMohid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TreeView1.ExpandAll()
    End Sub

    ''' <summary>
    ''' These options only affect the Nomfich files and batch lines written when the model is run,
    ''' so they are enabled only then; CheckLaunch and RadioLow stay enabled either way.
    ''' </summary>
    Private Sub chkRunMohid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRunMohid.CheckedChanged
        CheckCreateNom.Enabled = chkRunMohid.Checked
        ChkOutwatch.Enabled = chkRunMohid.Checked
        ChkDTLog.Enabled = chkRunMohid.Checked
        Label3.Enabled = chkRunMohid.Checked
        RadioFile.Enabled = chkRunMohid.Checked
        RadioScreen.Enabled = chkRunMohid.Checked
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
    End Sub
End Class
