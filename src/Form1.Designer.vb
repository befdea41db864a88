Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVstup = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.tbcPanel = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.hsbParts = New System.Windows.Forms.TrackBar
        Me.hsbSize = New System.Windows.Forms.TrackBar
        Me.lblParts = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.lblAvg = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lnkAS10 = New System.Windows.Forms.LinkLabel
        Me.lnkAS5 = New System.Windows.Forms.LinkLabel
        Me.txtString = New System.Windows.Forms.ComboBox
        Me.lnkAutoSize = New System.Windows.Forms.LinkLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkJoin = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.nudSLimit = New System.Windows.Forms.NumericUpDown
        Me.lblSize2 = New System.Windows.Forms.Label
        Me.hsbSize2 = New System.Windows.Forms.TrackBar
        Me.btnSearch = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tbpOptions = New System.Windows.Forms.TabPage
        Me.lnkOReset = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkDouble = New System.Windows.Forms.CheckBox
        Me.chkSpace = New System.Windows.Forms.CheckBox
        Me.chkLine = New System.Windows.Forms.CheckBox
        Me.chkLatin = New System.Windows.Forms.CheckBox
        Me.tbpMisc = New System.Windows.Forms.TabPage
        Me.chkSplit = New System.Windows.Forms.CheckBox
        Me.lnkMReset = New System.Windows.Forms.LinkLabel
        Me.chkMakefile = New System.Windows.Forms.CheckBox
        Me.chkDelete = New System.Windows.Forms.CheckBox
        Me.chkRun = New System.Windows.Forms.CheckBox
        Me.tbpCalc = New System.Windows.Forms.TabPage
        Me.cnkCReset = New System.Windows.Forms.LinkLabel
        Me.cmbCalc = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtVarName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkPicture = New System.Windows.Forms.CheckBox
        Me.txtPicture = New System.Windows.Forms.TextBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuUnconvert = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mAboutForm = New System.Windows.Forms.MenuItem
        Me.UnconvertDialog = New System.Windows.Forms.OpenFileDialog
        Me.tbcPanel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.hsbParts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hsbSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.nudSLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hsbSize2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbpMisc.SuspendLayout()
        Me.tbpCalc.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Input file:"
        '
        'txtVstup
        '
        Me.txtVstup.Location = New System.Drawing.Point(68, 8)
        Me.txtVstup.Name = "txtVstup"
        Me.txtVstup.ReadOnly = True
        Me.txtVstup.Size = New System.Drawing.Size(372, 20)
        Me.txtVstup.TabIndex = 1
        Me.txtVstup.Text = ""
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(452, 8)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 20)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnBrowse, "Select source text file")
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(380, 112)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(80, 24)
        Me.btnCreate.TabIndex = 17
        Me.btnCreate.Text = "&Create"
        Me.ToolTip1.SetToolTip(Me.btnCreate, "Create eBook")
        '
        'OpenFileDialog1
        '
        '
        'tbcPanel
        '
        Me.tbcPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.tbpOptions, Me.tbpMisc, Me.tbpCalc})
        Me.tbcPanel.Location = New System.Drawing.Point(4, 96)
        Me.tbcPanel.Name = "tbcPanel"
        Me.tbcPanel.SelectedIndex = 0
        Me.tbcPanel.Size = New System.Drawing.Size(476, 168)
        Me.tbcPanel.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.hsbParts, Me.hsbSize, Me.lblParts, Me.lblSize, Me.lblAvg, Me.Label3, Me.Label2, Me.btnCreate})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(468, 142)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Method: Constant Size"
        '
        'hsbParts
        '
        Me.hsbParts.Location = New System.Drawing.Point(76, 56)
        Me.hsbParts.Minimum = 1
        Me.hsbParts.Name = "hsbParts"
        Me.hsbParts.Size = New System.Drawing.Size(308, 45)
        Me.hsbParts.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.hsbParts, "Parts per eBook")
        Me.hsbParts.Value = 2
        '
        'hsbSize
        '
        Me.hsbSize.LargeChange = 8192
        Me.hsbSize.Location = New System.Drawing.Point(76, 8)
        Me.hsbSize.Maximum = 163840
        Me.hsbSize.Minimum = 4096
        Me.hsbSize.Name = "hsbSize"
        Me.hsbSize.Size = New System.Drawing.Size(308, 45)
        Me.hsbSize.SmallChange = 4096
        Me.hsbSize.TabIndex = 11
        Me.hsbSize.TickFrequency = 4096
        Me.ToolTip1.SetToolTip(Me.hsbSize, "Uncompressed eBook Size")
        Me.hsbSize.Value = 65536
        '
        'lblParts
        '
        Me.lblParts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParts.Location = New System.Drawing.Point(388, 60)
        Me.lblParts.Name = "lblParts"
        Me.lblParts.Size = New System.Drawing.Size(68, 16)
        Me.lblParts.TabIndex = 15
        Me.lblParts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSize
        '
        Me.lblSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSize.Location = New System.Drawing.Point(388, 12)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(68, 16)
        Me.lblSize.TabIndex = 12
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAvg
        '
        Me.lblAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAvg.Location = New System.Drawing.Point(148, 112)
        Me.lblAvg.Name = "lblAvg"
        Me.lblAvg.Size = New System.Drawing.Size(132, 16)
        Me.lblAvg.TabIndex = 16
        Me.lblAvg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "P&arts:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "&eBook size:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkAS10, Me.lnkAS5, Me.txtString, Me.lnkAutoSize, Me.Label11, Me.chkJoin, Me.Label10, Me.nudSLimit, Me.lblSize2, Me.hsbSize2, Me.btnSearch, Me.Label9, Me.Label8})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(468, 142)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Method: Chapters"
        '
        'lnkAS10
        '
        Me.lnkAS10.Location = New System.Drawing.Point(260, 92)
        Me.lnkAS10.Name = "lnkAS10"
        Me.lnkAS10.Size = New System.Drawing.Size(24, 16)
        Me.lnkAS10.TabIndex = 28
        Me.lnkAS10.TabStop = True
        Me.lnkAS10.Text = "+10"
        '
        'lnkAS5
        '
        Me.lnkAS5.AutoSize = True
        Me.lnkAS5.Location = New System.Drawing.Point(240, 92)
        Me.lnkAS5.Name = "lnkAS5"
        Me.lnkAS5.Size = New System.Drawing.Size(17, 13)
        Me.lnkAS5.TabIndex = 27
        Me.lnkAS5.TabStop = True
        Me.lnkAS5.Text = "+5"
        '
        'txtString
        '
        Me.txtString.Items.AddRange(New Object() {"Chapter", "CHAPTER", "Book", "BOOK", "Kapitola", "KAPITOLA"})
        Me.txtString.Location = New System.Drawing.Point(96, 6)
        Me.txtString.MaxLength = 40
        Me.txtString.Name = "txtString"
        Me.txtString.Size = New System.Drawing.Size(360, 21)
        Me.txtString.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.txtString, "Max. 40 chars")
        '
        'lnkAutoSize
        '
        Me.lnkAutoSize.AutoSize = True
        Me.lnkAutoSize.LinkArea = New System.Windows.Forms.LinkArea(0, 8)
        Me.lnkAutoSize.Location = New System.Drawing.Point(192, 92)
        Me.lnkAutoSize.Name = "lnkAutoSize"
        Me.lnkAutoSize.Size = New System.Drawing.Size(46, 13)
        Me.lnkAutoSize.TabIndex = 26
        Me.lnkAutoSize.TabStop = True
        Me.lnkAutoSize.Text = "autosize"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(132, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "characters"
        '
        'chkJoin
        '
        Me.chkJoin.Checked = True
        Me.chkJoin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJoin.Location = New System.Drawing.Point(8, 112)
        Me.chkJoin.Name = "chkJoin"
        Me.chkJoin.Size = New System.Drawing.Size(356, 16)
        Me.chkJoin.TabIndex = 27
        Me.chkJoin.Text = "&Join title / introduction and first chapter (recommended)"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Search &range:"
        '
        'nudSLimit
        '
        Me.nudSLimit.Location = New System.Drawing.Point(88, 88)
        Me.nudSLimit.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSLimit.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudSLimit.Name = "nudSLimit"
        Me.nudSLimit.Size = New System.Drawing.Size(40, 20)
        Me.nudSLimit.TabIndex = 24
        Me.nudSLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudSLimit.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblSize2
        '
        Me.lblSize2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSize2.Location = New System.Drawing.Point(388, 40)
        Me.lblSize2.Name = "lblSize2"
        Me.lblSize2.Size = New System.Drawing.Size(68, 16)
        Me.lblSize2.TabIndex = 22
        Me.lblSize2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'hsbSize2
        '
        Me.hsbSize2.LargeChange = 8192
        Me.hsbSize2.Location = New System.Drawing.Point(76, 36)
        Me.hsbSize2.Maximum = 163840
        Me.hsbSize2.Minimum = 8192
        Me.hsbSize2.Name = "hsbSize2"
        Me.hsbSize2.Size = New System.Drawing.Size(308, 45)
        Me.hsbSize2.SmallChange = 4096
        Me.hsbSize2.TabIndex = 21
        Me.hsbSize2.TickFrequency = 4096
        Me.hsbSize2.Value = 65536
        '
        'btnSearch
        '
        Me.btnSearch.Enabled = False
        Me.btnSearch.Location = New System.Drawing.Point(380, 112)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 24)
        Me.btnSearch.TabIndex = 30
        Me.btnSearch.Text = "&Create"
        Me.ToolTip1.SetToolTip(Me.btnSearch, "Create eBook")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 32)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "e&Book size limit:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 16)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Delimiter &string:"
        '
        'tbpOptions
        '
        Me.tbpOptions.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkOReset, Me.GroupBox1, Me.chkLatin})
        Me.tbpOptions.Location = New System.Drawing.Point(4, 22)
        Me.tbpOptions.Name = "tbpOptions"
        Me.tbpOptions.Size = New System.Drawing.Size(468, 142)
        Me.tbpOptions.TabIndex = 2
        Me.tbpOptions.Text = "Options"
        '
        'lnkOReset
        '
        Me.lnkOReset.AutoSize = True
        Me.lnkOReset.Location = New System.Drawing.Point(370, 120)
        Me.lnkOReset.Name = "lnkOReset"
        Me.lnkOReset.Size = New System.Drawing.Size(89, 13)
        Me.lnkOReset.TabIndex = 36
        Me.lnkOReset.TabStop = True
        Me.lnkOReset.Text = "Reset to defaults"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkDouble, Me.chkSpace, Me.chkLine})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(452, 84)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TTeBkGen options"
        '
        'chkDouble
        '
        Me.chkDouble.Location = New System.Drawing.Point(8, 60)
        Me.chkDouble.Name = "chkDouble"
        Me.chkDouble.Size = New System.Drawing.Size(316, 16)
        Me.chkDouble.TabIndex = 35
        Me.chkDouble.Text = "&Double spaces"
        '
        'chkSpace
        '
        Me.chkSpace.Checked = True
        Me.chkSpace.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSpace.Location = New System.Drawing.Point(8, 40)
        Me.chkSpace.Name = "chkSpace"
        Me.chkSpace.Size = New System.Drawing.Size(316, 16)
        Me.chkSpace.TabIndex = 34
        Me.chkSpace.Text = "&Collapse multiple spaces into one space (recommended)"
        '
        'chkLine
        '
        Me.chkLine.Location = New System.Drawing.Point(8, 20)
        Me.chkLine.Name = "chkLine"
        Me.chkLine.Size = New System.Drawing.Size(316, 16)
        Me.chkLine.TabIndex = 33
        Me.chkLine.Text = "Replace &single linebreaks with space char"
        '
        'chkLatin
        '
        Me.chkLatin.Location = New System.Drawing.Point(8, 8)
        Me.chkLatin.Name = "chkLatin"
        Me.chkLatin.Size = New System.Drawing.Size(448, 16)
        Me.chkLatin.TabIndex = 31
        Me.chkLatin.Text = "Rewrite Win&Latin2 chars to WinLatin1 (increases part / chapter size)"
        Me.ToolTip1.SetToolTip(Me.chkLatin, "Best way for .cz or .sk books")
        '
        'tbpMisc
        '
        Me.tbpMisc.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSplit, Me.lnkMReset, Me.chkMakefile, Me.chkDelete, Me.chkRun})
        Me.tbpMisc.Location = New System.Drawing.Point(4, 22)
        Me.tbpMisc.Name = "tbpMisc"
        Me.tbpMisc.Size = New System.Drawing.Size(468, 142)
        Me.tbpMisc.TabIndex = 3
        Me.tbpMisc.Text = "Misc"
        '
        'chkSplit
        '
        Me.chkSplit.Checked = True
        Me.chkSplit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSplit.Location = New System.Drawing.Point(8, 68)
        Me.chkSplit.Name = "chkSplit"
        Me.chkSplit.Size = New System.Drawing.Size(372, 16)
        Me.chkSplit.TabIndex = 40
        Me.chkSplit.Text = "Split chapters &bigger than  63000 chars (recommended)"
        '
        'lnkMReset
        '
        Me.lnkMReset.AutoSize = True
        Me.lnkMReset.Location = New System.Drawing.Point(370, 120)
        Me.lnkMReset.Name = "lnkMReset"
        Me.lnkMReset.Size = New System.Drawing.Size(89, 13)
        Me.lnkMReset.TabIndex = 41
        Me.lnkMReset.TabStop = True
        Me.lnkMReset.Text = "Reset to defaults"
        '
        'chkMakefile
        '
        Me.chkMakefile.Location = New System.Drawing.Point(8, 48)
        Me.chkMakefile.Name = "chkMakefile"
        Me.chkMakefile.Size = New System.Drawing.Size(372, 16)
        Me.chkMakefile.TabIndex = 39
        Me.chkMakefile.Text = "Generate &makefile"
        Me.ToolTip1.SetToolTip(Me.chkMakefile, "Create build.bat file")
        '
        'chkDelete
        '
        Me.chkDelete.Checked = True
        Me.chkDelete.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDelete.Location = New System.Drawing.Point(8, 28)
        Me.chkDelete.Name = "chkDelete"
        Me.chkDelete.Size = New System.Drawing.Size(372, 16)
        Me.chkDelete.TabIndex = 38
        Me.chkDelete.Text = "Aut&odelete temporary files (recommended)"
        Me.ToolTip1.SetToolTip(Me.chkDelete, "Delete temporary source text files")
        '
        'chkRun
        '
        Me.chkRun.Checked = True
        Me.chkRun.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRun.Location = New System.Drawing.Point(8, 8)
        Me.chkRun.Name = "chkRun"
        Me.chkRun.Size = New System.Drawing.Size(372, 16)
        Me.chkRun.TabIndex = 37
        Me.chkRun.Text = "Create &TI eBooks - run ttebkgen (recommended)"
        Me.ToolTip1.SetToolTip(Me.chkRun, "Run ttebkgen.exe and create TI eBook files")
        '
        'tbpCalc
        '
        Me.tbpCalc.Controls.AddRange(New System.Windows.Forms.Control() {Me.cnkCReset, Me.cmbCalc, Me.Label4})
        Me.tbpCalc.Location = New System.Drawing.Point(4, 22)
        Me.tbpCalc.Name = "tbpCalc"
        Me.tbpCalc.Size = New System.Drawing.Size(468, 142)
        Me.tbpCalc.TabIndex = 4
        Me.tbpCalc.Text = "Calculator"
        '
        'cnkCReset
        '
        Me.cnkCReset.AutoSize = True
        Me.cnkCReset.Location = New System.Drawing.Point(370, 120)
        Me.cnkCReset.Name = "cnkCReset"
        Me.cnkCReset.Size = New System.Drawing.Size(89, 13)
        Me.cnkCReset.TabIndex = 44
        Me.cnkCReset.TabStop = True
        Me.cnkCReset.Text = "Reset to defaults"
        '
        'cmbCalc
        '
        Me.cmbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalc.Items.AddRange(New Object() {"TI-89/92+", "TI-92+", "TI-89"})
        Me.cmbCalc.Location = New System.Drawing.Point(48, 8)
        Me.cmbCalc.MaxDropDownItems = 3
        Me.cmbCalc.Name = "cmbCalc"
        Me.cmbCalc.Size = New System.Drawing.Size(92, 21)
        Me.cmbCalc.TabIndex = 43
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Model:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "&Variable name:"
        '
        'txtVarName
        '
        Me.txtVarName.Location = New System.Drawing.Point(92, 36)
        Me.txtVarName.MaxLength = 6
        Me.txtVarName.Name = "txtVarName"
        Me.txtVarName.Size = New System.Drawing.Size(84, 20)
        Me.txtVarName.TabIndex = 4
        Me.txtVarName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtVarName, "Calc variable name (max 6 chars)")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(184, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "&Description:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(252, 36)
        Me.txtDesc.MaxLength = 16
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(224, 20)
        Me.txtDesc.TabIndex = 6
        Me.txtDesc.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtDesc, "Description (max 16 chars)")
        '
        'chkPicture
        '
        Me.chkPicture.Location = New System.Drawing.Point(8, 64)
        Me.chkPicture.Name = "chkPicture"
        Me.chkPicture.Size = New System.Drawing.Size(92, 20)
        Me.chkPicture.TabIndex = 7
        Me.chkPicture.Text = "Title &picture:"
        Me.ToolTip1.SetToolTip(Me.chkPicture, "Allow title picture")
        '
        'txtPicture
        '
        Me.txtPicture.Enabled = False
        Me.txtPicture.Location = New System.Drawing.Point(104, 64)
        Me.txtPicture.Name = "txtPicture"
        Me.txtPicture.Size = New System.Drawing.Size(372, 20)
        Me.txtPicture.TabIndex = 8
        Me.txtPicture.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtPicture, "Title picture (*.bin) in same directory as source text file")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 268)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.Size = New System.Drawing.Size(484, 16)
        Me.StatusBar1.TabIndex = 38
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUnconvert, Me.MenuItem5, Me.mExit})
        Me.MenuItem1.Text = "&File"
        '
        'mnuUnconvert
        '
        Me.mnuUnconvert.Index = 0
        Me.mnuUnconvert.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.mnuUnconvert.Text = "&Unconvert eBook"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'mExit
        '
        Me.mExit.Index = 2
        Me.mExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mExit.Text = "Exit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEdit})
        Me.MenuItem2.Text = "Options"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 0
        Me.mnuEdit.Text = "&Edit before Run"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mAboutForm})
        Me.MenuItem3.Text = "&Help"
        '
        'mAboutForm
        '
        Me.mAboutForm.Index = 0
        Me.mAboutForm.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mAboutForm.Text = "About"
        '
        'UnconvertDialog
        '
        Me.UnconvertDialog.Filter = "TI-89/92+ files (*.89y,*.9xy)|*89y;*.9xy|All files|*.*"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(484, 284)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtPicture, Me.chkPicture, Me.StatusBar1, Me.txtDesc, Me.Label7, Me.txtVarName, Me.Label6, Me.tbcPanel, Me.btnBrowse, Me.txtVstup, Me.Label1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "TI eBook Studio"
        Me.tbcPanel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.hsbParts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hsbSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.nudSLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hsbSize2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpOptions.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tbpMisc.ResumeLayout(False)
        Me.tbpCalc.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblParts As System.Windows.Forms.Label
    Friend WithEvents nudSLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lblAvg As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbcPanel As System.Windows.Forms.TabControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents hsbSize2 As System.Windows.Forms.TrackBar
    Friend WithEvents txtVarName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblSize2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkLatin As System.Windows.Forms.CheckBox
    Friend WithEvents tbpOptions As System.Windows.Forms.TabPage
    Friend WithEvents hsbParts As System.Windows.Forms.TrackBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents hsbSize As System.Windows.Forms.TrackBar
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkPicture As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPicture As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkJoin As System.Windows.Forms.CheckBox
    Friend WithEvents chkRun As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDouble As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpace As System.Windows.Forms.CheckBox
    Friend WithEvents chkLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkMakefile As System.Windows.Forms.CheckBox
    Friend WithEvents lnkAutoSize As System.Windows.Forms.LinkLabel
    Friend WithEvents tbpMisc As System.Windows.Forms.TabPage
    Friend WithEvents lnkOReset As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMReset As System.Windows.Forms.LinkLabel
    Friend WithEvents txtString As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txtVstup As System.Windows.Forms.TextBox
    Friend WithEvents mAboutForm As System.Windows.Forms.MenuItem
    Friend WithEvents mExit As System.Windows.Forms.MenuItem
    Friend WithEvents tbpCalc As System.Windows.Forms.TabPage
    Friend WithEvents mnuUnconvert As System.Windows.Forms.MenuItem
    Friend WithEvents cmbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lnkAS5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAS10 As System.Windows.Forms.LinkLabel
    Friend WithEvents cnkCReset As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents chkSplit As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents UnconvertDialog As System.Windows.Forms.OpenFileDialog
End Class
