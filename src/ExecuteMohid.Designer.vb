Partial Class ExecuteMohid
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ExecuteMohid))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioLow = New System.Windows.Forms.RadioButton()
        Me.RadioNormal = New System.Windows.Forms.RadioButton()
        Me.txtBatchFile = New System.Windows.Forms.TextBox()
        Me.CheckLaunch = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBoxModel = New System.Windows.Forms.GroupBox()
        Me.ChkDTLog = New System.Windows.Forms.CheckBox()
        Me.ChkOutwatch = New System.Windows.Forms.CheckBox()
        Me.chkRunMohid = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioFile = New System.Windows.Forms.RadioButton()
        Me.RadioScreen = New System.Windows.Forms.RadioButton()
        Me.CheckCreateNom = New System.Windows.Forms.CheckBox()
        Me.chkTimeSeries = New System.Windows.Forms.CheckBox()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.RadioLow)
        Me.GroupBox1.Controls.Add(Me.RadioNormal)
        Me.GroupBox1.Controls.Add(Me.txtBatchFile)
        Me.GroupBox1.Controls.Add(Me.CheckLaunch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.HelpProvider.SetHelpKeyword(Me.GroupBox1, "Mohid Graphical User Interface.htm#LaunchBatchFileOptions")
        Me.HelpProvider.SetHelpNavigator(Me.GroupBox1, System.Windows.Forms.HelpNavigator.Topic)
        Me.GroupBox1.Location = New System.Drawing.Point(368, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider.SetShowHelp(Me.GroupBox1, True)
        Me.GroupBox1.Size = New System.Drawing.Size(208, 104)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Batch File"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Priority"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioLow
        '
        Me.RadioLow.Checked = True
        Me.RadioLow.Location = New System.Drawing.Point(152, 80)
        Me.RadioLow.Name = "RadioLow"
        Me.RadioLow.Size = New System.Drawing.Size(48, 16)
        Me.RadioLow.TabIndex = 18
        Me.RadioLow.TabStop = True
        Me.RadioLow.Text = "Low"
        '
        'RadioNormal
        '
        Me.RadioNormal.Location = New System.Drawing.Point(96, 80)
        Me.RadioNormal.Name = "RadioNormal"
        Me.RadioNormal.Size = New System.Drawing.Size(64, 16)
        Me.RadioNormal.TabIndex = 17
        Me.RadioNormal.Text = "Normal"
        '
        'txtBatchFile
        '
        Me.txtBatchFile.Location = New System.Drawing.Point(96, 48)
        Me.txtBatchFile.Name = "txtBatchFile"
        Me.txtBatchFile.Size = New System.Drawing.Size(104, 20)
        Me.txtBatchFile.TabIndex = 16
        Me.txtBatchFile.Text = "Mohid.bat"
        '
        'CheckLaunch
        '
        Me.CheckLaunch.Checked = True
        Me.CheckLaunch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckLaunch.Location = New System.Drawing.Point(8, 16)
        Me.CheckLaunch.Name = "CheckLaunch"
        Me.CheckLaunch.Size = New System.Drawing.Size(112, 24)
        Me.CheckLaunch.TabIndex = 15
        Me.CheckLaunch.Text = "Launch after OK"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Batch File"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(8, 16)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(352, 528)
        Me.TreeView1.TabIndex = 26
        Me.TreeView1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(312, 555)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 24
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonOK.Location = New System.Drawing.Point(232, 556)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 23
        Me.ButtonOK.Text = "OK"
        '
        'GroupBoxModel
        '
        Me.GroupBoxModel.Controls.Add(Me.ChkDTLog)
        Me.GroupBoxModel.Controls.Add(Me.ChkOutwatch)
        Me.GroupBoxModel.Controls.Add(Me.chkRunMohid)
        Me.GroupBoxModel.Controls.Add(Me.Label3)
        Me.GroupBoxModel.Controls.Add(Me.RadioFile)
        Me.GroupBoxModel.Controls.Add(Me.RadioScreen)
        Me.GroupBoxModel.Controls.Add(Me.CheckCreateNom)
        Me.HelpProvider.SetHelpKeyword(Me.GroupBoxModel, "Mohid Graphical User Interface.htm#LaunchModelOptions")
        Me.HelpProvider.SetHelpNavigator(Me.GroupBoxModel, System.Windows.Forms.HelpNavigator.Topic)
        Me.GroupBoxModel.Location = New System.Drawing.Point(368, 8)
        Me.GroupBoxModel.Name = "GroupBoxModel"
        Me.HelpProvider.SetShowHelp(Me.GroupBoxModel, True)
        Me.GroupBoxModel.Size = New System.Drawing.Size(216, 160)
        Me.GroupBoxModel.TabIndex = 42
        Me.GroupBoxModel.TabStop = False
        Me.GroupBoxModel.Text = "Model"
        '
        'ChkDTLog
        '
        Me.ChkDTLog.Checked = True
        Me.ChkDTLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDTLog.Enabled = False
        Me.ChkDTLog.Location = New System.Drawing.Point(8, 64)
        Me.ChkDTLog.Name = "ChkDTLog"
        Me.ChkDTLog.Size = New System.Drawing.Size(80, 24)
        Me.ChkDTLog.TabIndex = 50
        Me.ChkDTLog.Text = "DTLog"
        '
        'ChkOutwatch
        '
        Me.ChkOutwatch.Checked = True
        Me.ChkOutwatch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkOutwatch.Enabled = False
        Me.ChkOutwatch.Location = New System.Drawing.Point(8, 88)
        Me.ChkOutwatch.Name = "ChkOutwatch"
        Me.ChkOutwatch.Size = New System.Drawing.Size(112, 24)
        Me.ChkOutwatch.TabIndex = 49
        Me.ChkOutwatch.Text = "OutWatch"
        '
        'chkRunMohid
        '
        Me.chkRunMohid.Location = New System.Drawing.Point(8, 16)
        Me.chkRunMohid.Name = "chkRunMohid"
        Me.chkRunMohid.Size = New System.Drawing.Size(80, 24)
        Me.chkRunMohid.TabIndex = 45
        Me.chkRunMohid.Text = "Run Mohid"
        '
        'Label3
        '
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(8, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Output"
        '
        'RadioFile
        '
        Me.RadioFile.Enabled = False
        Me.RadioFile.Location = New System.Drawing.Point(160, 120)
        Me.RadioFile.Name = "RadioFile"
        Me.RadioFile.Size = New System.Drawing.Size(48, 16)
        Me.RadioFile.TabIndex = 43
        Me.RadioFile.Text = "File"
        '
        'RadioScreen
        '
        Me.RadioScreen.Checked = True
        Me.RadioScreen.Enabled = False
        Me.RadioScreen.Location = New System.Drawing.Point(80, 120)
        Me.RadioScreen.Name = "RadioScreen"
        Me.RadioScreen.Size = New System.Drawing.Size(64, 16)
        Me.RadioScreen.TabIndex = 42
        Me.RadioScreen.TabStop = True
        Me.RadioScreen.Text = "Screen"
        '
        'CheckCreateNom
        '
        Me.CheckCreateNom.Checked = True
        Me.CheckCreateNom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckCreateNom.Enabled = False
        Me.CheckCreateNom.Location = New System.Drawing.Point(8, 40)
        Me.CheckCreateNom.Name = "CheckCreateNom"
        Me.CheckCreateNom.Size = New System.Drawing.Size(112, 24)
        Me.CheckCreateNom.TabIndex = 41
        Me.CheckCreateNom.Text = "Create Nomfichs"
        '
        'chkTimeSeries
        '
        Me.chkTimeSeries.Location = New System.Drawing.Point(96, 88)
        Me.chkTimeSeries.Name = "chkTimeSeries"
        Me.chkTimeSeries.Size = New System.Drawing.Size(128, 24)
        Me.chkTimeSeries.TabIndex = 47
        Me.chkTimeSeries.Text = "Create Tidal Comp."
        '
        'HelpProvider
        '
        Me.HelpProvider.HelpNamespace = "MohidHelp.chm"
        '
        'ExecuteMohid
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(594, 592)
        Me.Controls.Add(Me.GroupBoxModel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.HelpProvider.SetHelpKeyword(Me, "Mohid Graphical User Interface.htm#LaunchMohid")
        Me.HelpProvider.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExecuteMohid"
        Me.HelpProvider.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Launch Mohid"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxModel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBatchFile As System.Windows.Forms.TextBox
    Friend WithEvents CheckLaunch As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RadioLow As System.Windows.Forms.RadioButton
    Friend WithEvents RadioNormal As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxModel As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioFile As System.Windows.Forms.RadioButton
    Friend WithEvents RadioScreen As System.Windows.Forms.RadioButton
    Friend WithEvents CheckCreateNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRunMohid As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeSeries As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ChkOutwatch As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDTLog As System.Windows.Forms.CheckBox
End Class
