Partial Class frmDPX2YUV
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ofgAdd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnSub As System.Windows.Forms.Button
    Friend WithEvents lstIFiles As System.Windows.Forms.ListBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents grpFrame As System.Windows.Forms.GroupBox
    Friend WithEvents grpFormat As System.Windows.Forms.GroupBox
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents btnDirectory As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Panel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents lblDirectory As System.Windows.Forms.Label
    Friend WithEvents mnuContents As System.Windows.Forms.MenuItem
    Friend WithEvents prgConvert As System.Windows.Forms.ProgressBar
    Friend WithEvents sfdOutput As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents dirBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpConvert As System.Windows.Forms.GroupBox
    Friend WithEvents radRSize As System.Windows.Forms.RadioButton
    Friend WithEvents radCrop As System.Windows.Forms.RadioButton
    Friend WithEvents chkMultiple As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabInputSel As System.Windows.Forms.TabControl
    Friend WithEvents GrpOPProp As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents button3 As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents button4 As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDPX2YUV))
        Me.ofgAdd = New System.Windows.Forms.OpenFileDialog()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSub = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.lstIFiles = New System.Windows.Forms.ListBox()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.txtDirectory = New System.Windows.Forms.TextBox()
        Me.lblDirectory = New System.Windows.Forms.Label()
        Me.btnDirectory = New System.Windows.Forms.Button()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.grpFrame = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkMultiple = New System.Windows.Forms.CheckBox()
        Me.radRSize = New System.Windows.Forms.RadioButton()
        Me.radCrop = New System.Windows.Forms.RadioButton()
        Me.grpFormat = New System.Windows.Forms.GroupBox()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuAdd = New System.Windows.Forms.MenuItem()
        Me.mnuRemove = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuExit = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuContents = New System.Windows.Forms.MenuItem()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.Panel1 = New System.Windows.Forms.StatusBarPanel()
        Me.Panel2 = New System.Windows.Forms.StatusBarPanel()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.sfdOutput = New System.Windows.Forms.SaveFileDialog()
        Me.prgConvert = New System.Windows.Forms.ProgressBar()
        Me.dirBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.grpConvert = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.TabInputSel = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.button3 = New System.Windows.Forms.Button()
        Me.button4 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GrpOPProp = New System.Windows.Forms.GroupBox()
        Me.grpFrame.SuspendLayout()
        Me.grpFormat.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConvert.SuspendLayout()
        Me.TabInputSel.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GrpOPProp.SuspendLayout()
        Me.SuspendLayout()
        '
        'ofgAdd
        '
        Me.ofgAdd.Multiselect = True
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Transparent
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAdd.Location = New System.Drawing.Point(13, 85)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(22, 22)
        Me.btnAdd.TabIndex = 0
        '
        'btnSub
        '
        Me.btnSub.BackColor = System.Drawing.Color.Transparent
        Me.btnSub.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSub.ForeColor = System.Drawing.Color.Transparent
        Me.btnSub.Image = CType(resources.GetObject("btnSub.Image"), System.Drawing.Image)
        Me.btnSub.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSub.Location = New System.Drawing.Point(13, 120)
        Me.btnSub.Name = "btnSub"
        Me.btnSub.Size = New System.Drawing.Size(22, 22)
        Me.btnSub.TabIndex = 1
        Me.btnSub.Tag = ""
        '
        'btnDown
        '
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.Transparent
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(13, 188)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(22, 22)
        Me.btnDown.TabIndex = 8
        '
        'lstIFiles
        '
        Me.lstIFiles.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIFiles.HorizontalScrollbar = True
        Me.lstIFiles.ItemHeight = 16
        Me.lstIFiles.Location = New System.Drawing.Point(51, 5)
        Me.lstIFiles.Name = "lstIFiles"
        Me.lstIFiles.Size = New System.Drawing.Size(239, 260)
        Me.lstIFiles.Sorted = True
        Me.lstIFiles.TabIndex = 4
        '
        'txtEnd
        '
        Me.txtEnd.Enabled = False
        Me.txtEnd.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnd.Location = New System.Drawing.Point(7, 124)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(250, 23)
        Me.txtEnd.TabIndex = 1121
        Me.txtEnd.Text = ""
        '
        'lblEnd
        '
        Me.lblEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(4, 96)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(113, 20)
        Me.lblEnd.TabIndex = 1120
        Me.lblEnd.Text = "Select last DPX File:"
        '
        'btnEnd
        '
        Me.btnEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnd.Image = CType(resources.GetObject("btnEnd.Image"), System.Drawing.Image)
        Me.btnEnd.Location = New System.Drawing.Point(264, 123)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(27, 24)
        Me.btnEnd.TabIndex = 1122
        '
        'txtStart
        '
        Me.txtStart.Enabled = False
        Me.txtStart.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStart.Location = New System.Drawing.Point(6, 52)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(250, 23)
        Me.txtStart.TabIndex = 1118
        Me.txtStart.Text = ""
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(3, 24)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(112, 20)
        Me.lblStart.TabIndex = 1117
        Me.lblStart.Text = "Select first DPX File:"
        '
        'btnStart
        '
        Me.btnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStart.Image = CType(resources.GetObject("btnStart.Image"), System.Drawing.Image)
        Me.btnStart.Location = New System.Drawing.Point(264, 52)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(28, 24)
        Me.btnStart.TabIndex = 1119
        '
        'txtDirectory
        '
        Me.txtDirectory.Enabled = False
        Me.txtDirectory.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectory.Location = New System.Drawing.Point(6, 62)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(250, 23)
        Me.txtDirectory.TabIndex = 1
        Me.txtDirectory.Text = ""
        '
        'lblDirectory
        '
        Me.lblDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirectory.Location = New System.Drawing.Point(4, 34)
        Me.lblDirectory.Name = "lblDirectory"
        Me.lblDirectory.Size = New System.Drawing.Size(159, 20)
        Me.lblDirectory.TabIndex = 0
        Me.lblDirectory.Text = "Select directory with DPX files:"
        '
        'btnDirectory
        '
        Me.btnDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDirectory.Image = CType(resources.GetObject("btnDirectory.Image"), System.Drawing.Image)
        Me.btnDirectory.Location = New System.Drawing.Point(264, 61)
        Me.btnDirectory.Name = "btnDirectory"
        Me.btnDirectory.Size = New System.Drawing.Size(28, 24)
        Me.btnDirectory.TabIndex = 1116
        '
        'txtWidth
        '
        Me.txtWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.Location = New System.Drawing.Point(42, 33)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(57, 20)
        Me.txtWidth.TabIndex = 5
        Me.txtWidth.Text = ""
        '
        'txtHeight
        '
        Me.txtHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.Location = New System.Drawing.Point(157, 33)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(56, 20)
        Me.txtHeight.TabIndex = 6
        Me.txtHeight.Text = ""
        '
        'lblWidth
        '
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(5, 37)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(37, 15)
        Me.lblWidth.TabIndex = 13
        Me.lblWidth.Text = "Width:"
        '
        'lblHeight
        '
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(114, 36)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(41, 18)
        Me.lblHeight.TabIndex = 1114
        Me.lblHeight.Text = "Height:"
        '
        'grpFrame
        '
        Me.grpFrame.Controls.Add(Me.Label3)
        Me.grpFrame.Controls.Add(Me.chkMultiple)
        Me.grpFrame.Controls.Add(Me.radRSize)
        Me.grpFrame.Controls.Add(Me.radCrop)
        Me.grpFrame.Controls.Add(Me.lblWidth)
        Me.grpFrame.Controls.Add(Me.lblHeight)
        Me.grpFrame.Controls.Add(Me.txtWidth)
        Me.grpFrame.Controls.Add(Me.txtHeight)
        Me.grpFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFrame.Location = New System.Drawing.Point(4, 15)
        Me.grpFrame.Name = "grpFrame"
        Me.grpFrame.Size = New System.Drawing.Size(225, 94)
        Me.grpFrame.TabIndex = 15
        Me.grpFrame.TabStop = False
        Me.grpFrame.Text = "Frame Size"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(183, 15)
        Me.Label3.TabIndex = 1115
        Me.Label3.Text = "Leave blank for default DPX values"
        '
        'chkMultiple
        '
        Me.chkMultiple.Location = New System.Drawing.Point(111, 60)
        Me.chkMultiple.Name = "chkMultiple"
        Me.chkMultiple.Size = New System.Drawing.Size(110, 30)
        Me.chkMultiple.TabIndex = 2
        Me.chkMultiple.Text = "Restrict to multiple of 16"
        '
        'radRSize
        '
        Me.radRSize.Enabled = False
        Me.radRSize.Location = New System.Drawing.Point(27, 76)
        Me.radRSize.Name = "radRSize"
        Me.radRSize.Size = New System.Drawing.Size(60, 16)
        Me.radRSize.TabIndex = 1
        Me.radRSize.Text = "Resize"
        '
        'radCrop
        '
        Me.radCrop.Checked = True
        Me.radCrop.Enabled = False
        Me.radCrop.Location = New System.Drawing.Point(27, 59)
        Me.radCrop.Name = "radCrop"
        Me.radCrop.Size = New System.Drawing.Size(50, 16)
        Me.radCrop.TabIndex = 0
        Me.radCrop.TabStop = True
        Me.radCrop.Text = "Crop"
        '
        'grpFormat
        '
        Me.grpFormat.Controls.Add(Me.cmbFormat)
        Me.grpFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFormat.Location = New System.Drawing.Point(4, 112)
        Me.grpFormat.Name = "grpFormat"
        Me.grpFormat.Size = New System.Drawing.Size(225, 53)
        Me.grpFormat.TabIndex = 8
        Me.grpFormat.TabStop = False
        Me.grpFormat.Text = "File Format"
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Items.AddRange(New Object() {"YUV 4:2:0", "YUV 4:4:4", "RGB"})
        Me.cmbFormat.Location = New System.Drawing.Point(9, 21)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(210, 21)
        Me.cmbFormat.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBrowse)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtOutput)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(225, 68)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output File"
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Image = CType(resources.GetObject("btnBrowse.Image"), System.Drawing.Image)
        Me.btnBrowse.Location = New System.Drawing.Point(194, 35)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 24)
        Me.btnBrowse.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select directory and File name:"
        '
        'txtOutput
        '
        Me.txtOutput.Enabled = False
        Me.txtOutput.Location = New System.Drawing.Point(5, 36)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(183, 20)
        Me.txtOutput.TabIndex = 11
        Me.txtOutput.Text = ""
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.MenuItem3})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAdd, Me.mnuRemove, Me.MenuItem1, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 0
        Me.mnuAdd.Text = "&Add..."
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 1
        Me.mnuRemove.Text = "Remove"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 3
        Me.mnuExit.Text = "&Exit"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContents})
        Me.MenuItem3.Text = "&Help"
        '
        'mnuContents
        '
        Me.mnuContents.Index = 0
        Me.mnuContents.Text = "About..."
        '
        'StatusBar
        '
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBar.Location = New System.Drawing.Point(2, 321)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Panel1, Me.Panel2})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(544, 24)
        Me.StatusBar.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.Panel1.Width = 328
        '
        'Panel2
        '
        Me.Panel2.Width = 200
        '
        'btnConvert
        '
        Me.btnConvert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConvert.Location = New System.Drawing.Point(29, 17)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(74, 28)
        Me.btnConvert.TabIndex = 13
        Me.btnConvert.Text = "&Convert"
        '
        'sfdOutput
        '
        Me.sfdOutput.OverwritePrompt = False
        '
        'prgConvert
        '
        Me.prgConvert.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.prgConvert.Location = New System.Drawing.Point(334, 326)
        Me.prgConvert.Name = "prgConvert"
        Me.prgConvert.Size = New System.Drawing.Size(195, 17)
        Me.prgConvert.Step = 1
        Me.prgConvert.TabIndex = 16
        Me.prgConvert.Value = 8
        '
        'grpConvert
        '
        Me.grpConvert.Controls.Add(Me.btnClear)
        Me.grpConvert.Controls.Add(Me.btnConvert)
        Me.grpConvert.Location = New System.Drawing.Point(314, 263)
        Me.grpConvert.Name = "grpConvert"
        Me.grpConvert.Size = New System.Drawing.Size(233, 55)
        Me.grpConvert.TabIndex = 1117
        Me.grpConvert.TabStop = False
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(133, 17)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(74, 28)
        Me.btnClear.TabIndex = 14
        Me.btnClear.Text = "C&lear"
        '
        'TabInputSel
        '
        Me.TabInputSel.Controls.Add(Me.TabPage1)
        Me.TabInputSel.Controls.Add(Me.TabPage2)
        Me.TabInputSel.Controls.Add(Me.TabPage3)
        Me.TabInputSel.Location = New System.Drawing.Point(6, 14)
        Me.TabInputSel.Name = "TabInputSel"
        Me.TabInputSel.SelectedIndex = 0
        Me.TabInputSel.Size = New System.Drawing.Size(305, 303)
        Me.TabInputSel.TabIndex = 1118
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnAdd)
        Me.TabPage1.Controls.Add(Me.btnSub)
        Me.TabPage1.Controls.Add(Me.btnDown)
        Me.TabPage1.Controls.Add(Me.btnUp)
        Me.TabPage1.Controls.Add(Me.lstIFiles)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.button3)
        Me.TabPage1.Controls.Add(Me.button4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(297, 277)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Select Files"
        '
        'btnUp
        '
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.Transparent
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(12, 155)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(22, 22)
        Me.btnUp.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button2.Location = New System.Drawing.Point(7, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(35, 36)
        Me.Button2.TabIndex = 6
        Me.Button2.Tag = ""
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.Location = New System.Drawing.Point(7, 79)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(35, 36)
        Me.Button1.TabIndex = 9
        Me.Button1.Tag = ""
        '
        'button3
        '
        Me.button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button3.Location = New System.Drawing.Point(7, 148)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(35, 36)
        Me.button3.TabIndex = 2
        '
        'button4
        '
        Me.button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.button4.Location = New System.Drawing.Point(7, 181)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(35, 36)
        Me.button4.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.txtDirectory)
        Me.TabPage2.Controls.Add(Me.lblDirectory)
        Me.TabPage2.Controls.Add(Me.btnDirectory)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(297, 277)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Select Directory"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 304)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(249, 16)
        Me.Label2.TabIndex = 1117
        Me.Label2.Text = "Browse and select Directory containing DPX files"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtEnd)
        Me.TabPage3.Controls.Add(Me.lblEnd)
        Me.TabPage3.Controls.Add(Me.btnEnd)
        Me.TabPage3.Controls.Add(Me.txtStart)
        Me.TabPage3.Controls.Add(Me.lblStart)
        Me.TabPage3.Controls.Add(Me.btnStart)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(297, 277)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Select numbered files"
        '
        'GrpOPProp
        '
        Me.GrpOPProp.Controls.Add(Me.grpFrame)
        Me.GrpOPProp.Controls.Add(Me.grpFormat)
        Me.GrpOPProp.Controls.Add(Me.GroupBox1)
        Me.GrpOPProp.Location = New System.Drawing.Point(313, 18)
        Me.GrpOPProp.Name = "GrpOPProp"
        Me.GrpOPProp.Size = New System.Drawing.Size(233, 243)
        Me.GrpOPProp.TabIndex = 1119
        Me.GrpOPProp.TabStop = False
        Me.GrpOPProp.Text = "Output File Properties"
        '
        'frmDPX2YUV
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(549, 350)
        Me.Controls.Add(Me.GrpOPProp)
        Me.Controls.Add(Me.TabInputSel)
        Me.Controls.Add(Me.prgConvert)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.grpConvert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmDPX2YUV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZaldeTix - DPX2YUV"
        Me.grpFrame.ResumeLayout(False)
        Me.grpFormat.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConvert.ResumeLayout(False)
        Me.TabInputSel.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GrpOPProp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
