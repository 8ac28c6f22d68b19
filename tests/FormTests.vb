''' <summary>
''' Drives the two forms as a caller does, on the example's project: a MohidWater root simulation
''' "Water" with a MohidLand child simulation "Land", two linked runs each.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random folder under the temp path, which Dispose deletes;
    ''' the trailing separator lets the example append paths like "Water\data" directly.
    ''' </summary>
    Private ReadOnly RootDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
    Private ReadOnly Dialog As ExecuteMohid

    Public Sub New()
        ' BuildProject clears and refills the global Simulations and lOptions, so each test starts
        ' from the same two-simulation project no matter what ran before.
        Dialog = New ExecuteMohid(Example.Example.BuildProject(RootDir), RootDir)
        Dialog.Show()
        Find(Of CheckBox)("CheckLaunch").Checked = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialog.Dispose()
        ' The recursive delete also removes the res, figures and exe files and Mohid.bat that the
        ' OK button writes under RootDir.
        Directory.Delete(RootDir, True)
    End Sub

    Private Function Find(Of T As Control)(ByVal Name As String) As T
        ' With searchAllChildren True, controls inside nested containers are found; an unknown
        ' name leaves the array empty, and indexing it throws.
        Return CType(Dialog.Controls.Find(Name, True)(0), T)
    End Function

    'Tree: Water (Run 1, Run 2, Land (Run 1, Run 2))
    Private Sub CheckRuns(ByVal WaterRuns As Integer, ByVal LandRuns As Integer)
        ' Water's children are Run 1, Run 2, then Land at index 2, because AddSimulation adds a
        ' simulation's run nodes before the child simulation's node is added to it.
        Dim Water As TreeNode = Find(Of TreeView)("TreeView1").Nodes(0)
        For i As Integer = 0 To WaterRuns - 1
            Water.Nodes(i).Checked = True
        Next
        For i As Integer = 0 To LandRuns - 1
            Water.Nodes(2).Nodes(i).Checked = True
        Next
    End Sub

    Private Function Lines(ByVal FileName As String) As String()
        Return File.ReadAllLines(RootDir & FileName)
    End Function

    'Clicks OK and returns the caption of the message box that it shows, which a timer closes
    Private Function ClickOKForMessage() As String
        Dim Caption As String = Nothing
        Dim Closer As New Timer With {.Interval = 100}
        AddHandler Closer.Tick, Sub()
                                    ' The timer ticks inside the modal loop that the message box
                                    ' runs while PerformClick has not yet returned; the newest
                                    ' open form that is not the dialog is taken as the box.
                                    Dim Box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                    If Box IsNot Dialog Then Caption = Box.Text : Box.Close()
                                End Sub
        Closer.Start()
        Find(Of Button)("ButtonOK").PerformClick()
        Closer.Dispose()
        ' Nothing is returned when no other form appeared within the click.
        Return Caption
    End Function

    'The splash closes itself after two seconds, or at once when its picture is clicked
    <Fact>
    Public Sub SplashClosesItselfWithOK()
        Assert.Equal(DialogResult.OK, New Splash().ShowDialog())

        Dim Clicked As New Splash()
        ' Control.OnClick is protected, so reflection raises Click on the splash's first control
        ' once it is shown, as a user's click would.
        AddHandler Clicked.Shown, Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Clicked.Controls(0), {EventArgs.Empty})
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        Assert.Equal(DialogResult.OK, Clicked.ShowDialog())
        ' Under one second shows that the click closed the splash, not its two-second timer.
        Assert.InRange(Watch.ElapsedMilliseconds, 0, 1000)
    End Sub

    <Fact>
    Public Sub CheckingARunChecksTheSimulationsAboveIt()
        Dim Water As TreeNode = Find(Of TreeView)("TreeView1").Nodes(0)

        ' Land's Run 2 is checked alone; its simulation and Water above it become checked, while
        ' sibling runs stay unchecked.
        Water.Nodes(2).Nodes(1).Checked = True
        Assert.True(Water.Checked And Water.Nodes(2).Checked)
        Assert.False(Water.Nodes(0).Checked Or Water.Nodes(2).Nodes(0).Checked)

        Water.Nodes(2).Nodes(1).Checked = False
        ' Unchecking the run leaves the simulations above it checked.
        Assert.True(Water.Checked And Water.Nodes(2).Checked)
    End Sub

    <Fact>
    Public Sub RunMohidEnablesTheModelOptions()
        Dim Options() As String = {"CheckCreateNom", "ChkOutwatch", "ChkDTLog", "Label3", "RadioFile", "RadioScreen"}

        Find(Of CheckBox)("chkRunMohid").Checked = True
        Assert.All(Options, Sub(Name) Assert.True(Find(Of Control)(Name).Enabled, Name))
        Find(Of CheckBox)("chkRunMohid").Checked = False
        Assert.All(Options, Sub(Name) Assert.False(Find(Of Control)(Name).Enabled, Name))
    End Sub

    <Fact>
    Public Sub RunMohidWritesNomfichsTreeAndBatchFile()
        CheckRuns(2, 2)
        Find(Of CheckBox)("chkRunMohid").Checked = True
        Find(Of Button)("ButtonOK").PerformClick()

        ' Run 2 has PrevID 1, so IN_CNDI points at run 1's FinalFile, Hydrodynamic_1.fin.
        Assert.Equal({
            "IN_BATIM : " & RootDir & "Water\data\Bathymetry.dat",
            "ROOT : " & RootDir & "Water\res\",
            "ROOT_SRT : " & RootDir & "Water\res\Run2\",
            "IN_MODEL : " & RootDir & "Water\data\Hydrodynamic_2.dat",
            "OUT_FIN : " & RootDir & "Water\res\Hydrodynamic_2.fin",
            "IN_CNDI : " & RootDir & "Water\res\Hydrodynamic_1.fin",
            "OUTWATCH : " & RootDir & "Water\res\Outwatch_2.txt",
            "DT_LOG : " & RootDir & "Water\res\DTLog_2.txt"}, Lines("Water\data\Nomfich_2.dat"))
        ' Run 1 has PrevID 0, so it gets no IN_CNDI line.
        Assert.DoesNotContain(Lines("Water\data\Nomfich_1.dat"), Function(Line) Line.StartsWith("IN_CNDI"))
        ' For the MohidLand simulation, the bathymetry keyword is IN_BASIN rather than IN_BATIM.
        Assert.Equal("IN_BASIN : " & RootDir & "Land\data\Bathymetry.dat", Lines("Land\data\Nomfich_1.dat")(0))
        Assert.True(Directory.Exists(RootDir & "Land\res\Run2") And Directory.Exists(RootDir & "Land\figures\Run2"))

        ' The number of plus signs is the nesting depth: Water at depth 1, Land nested under it at
        ' depth 2.
        Assert.Equal({"Automatic Generated Tree File", "by MOHID GUI", "+" & RootDir & "Water\exe", "++" & RootDir & "Land\exe"}, Lines("Water\exe\Tree.dat"))

        Dim Batch As New List(Of String)
        For Run As Integer = 1 To 2
            For Each SimDir As String In {"Water", "Land"}
                Batch.Add("copy """ & RootDir & SimDir & "\data\Nomfich_" & Run & ".dat"" """ & RootDir & SimDir & "\exe\Nomfich.dat""")
            Next
            ' Each run adds five lines: two copies, the cd, the drive from the first two
            ' characters of RootDir, and the quoted program.
            Batch.AddRange({"cd """ & RootDir & "Water\exe""", RootDir.Substring(0, 2), """" & Mohid_Base.lOptions.MohidLand & """"})
        Next
        Batch.Add("pause")
        Assert.Equal(Batch, Lines("Mohid.bat"))

        Find(Of RadioButton)("RadioFile").Checked = True
        Find(Of Button)("ButtonOK").PerformClick()
        Assert.Equal(Batch(9) & " > Display_Run2.log", Lines("Mohid.bat")(9))
    End Sub

    <Fact>
    Public Sub WithoutRunMohidTheBatchFileLogsEachRun()
        CheckRuns(2, 2)
        Find(Of Button)("ButtonOK").PerformClick()

        Dim Program As String = """" & Mohid_Base.lOptions.MohidLand & """ > Display_Run"
        Assert.Equal({Program & "1.log", Program & "2.log", "pause"}, Lines("Mohid.bat"))
        Assert.False(File.Exists(RootDir & "Water\data\Nomfich_1.dat") Or File.Exists(RootDir & "Water\exe\Tree.dat"))
    End Sub

    <Fact>
    Public Sub OKRefusesAnythingButOneRootAndEqualRunCounts()
        ' With nothing checked, OK shows an Information box and writes no batch file.
        Assert.Equal("Information", ClickOKForMessage())
        Assert.False(File.Exists(RootDir & "Mohid.bat"))

        CheckRuns(2, 1)
        ' Two Water runs against one Land run give an Error box, and DialogResult stays None, so
        ' the dialog stays open.
        Assert.Equal("Error", ClickOKForMessage())
        Assert.Equal(DialogResult.None, Dialog.DialogResult)

        CheckRuns(2, 2)
        Find(Of Button)("ButtonOK").PerformClick()
        ' Three lines are expected: the two program lines and the pause, since chkRunMohid is
        ' unchecked.
        Assert.Equal(3, Lines("Mohid.bat").Length)
    End Sub
End Class
