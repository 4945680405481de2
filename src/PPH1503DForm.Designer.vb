Partial Class PPH1503DForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PPH1503DForm))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveVANDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SVICH1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SVICH2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RealTimeCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PulseCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VoltageToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBoxPulse = New System.Windows.Forms.GroupBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.LabelPulseAver = New System.Windows.Forms.Label
        Me.NumPulseAver = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseLevel = New System.Windows.Forms.Label
        Me.NumPulseLevel = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseDelay = New System.Windows.Forms.Label
        Me.NumPulseDelay = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseintTime = New System.Windows.Forms.Label
        Me.NumPulseintTime = New System.Windows.Forms.NumericUpDown
        Me.cobPulseMode = New System.Windows.Forms.ComboBox
        Me.LabelPulseMode = New System.Windows.Forms.Label
        Me.GroupBoxPulse2 = New System.Windows.Forms.GroupBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.LabelPulseAver2 = New System.Windows.Forms.Label
        Me.NumPulseAver2 = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseLevel2 = New System.Windows.Forms.Label
        Me.NumPulseLevel2 = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseDelay2 = New System.Windows.Forms.Label
        Me.NumPulseDelay2 = New System.Windows.Forms.NumericUpDown
        Me.LabelPulseintTime2 = New System.Windows.Forms.Label
        Me.NumPulseintTime2 = New System.Windows.Forms.NumericUpDown
        Me.cobPulseMode2 = New System.Windows.Forms.ComboBox
        Me.LabelPulseMode2 = New System.Windows.Forms.Label
        Me.GroupBoxViewDVM = New System.Windows.Forms.GroupBox
        Me.ButtonReload = New System.Windows.Forms.Button
        Me.LabelSourceDVM = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.GroupBoxVandI = New System.Windows.Forms.GroupBox
        Me.LabelVIAver = New System.Windows.Forms.Label
        Me.NumVIAver = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownResistance = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.numOVP = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxOVP = New System.Windows.Forms.CheckBox
        Me.cobLimMode = New System.Windows.Forms.ComboBox
        Me.cobRecallSetup = New System.Windows.Forms.ComboBox
        Me.LabelRecallSetup = New System.Windows.Forms.Label
        Me.LabelOVP = New System.Windows.Forms.Label
        Me.cobRelaycon = New System.Windows.Forms.ComboBox
        Me.cobPowOnSetup = New System.Windows.Forms.ComboBox
        Me.LabelRelayCon = New System.Windows.Forms.Label
        Me.LabelLimMode = New System.Windows.Forms.Label
        Me.LabelPowOnsetup = New System.Windows.Forms.Label
        Me.NumintRate = New System.Windows.Forms.NumericUpDown
        Me.LabelintRate = New System.Windows.Forms.Label
        Me.GroupBoxVandI2 = New System.Windows.Forms.GroupBox
        Me.LabelVIAver2 = New System.Windows.Forms.Label
        Me.NumVIAver2 = New System.Windows.Forms.NumericUpDown
        Me.numOVP2 = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxOVP2 = New System.Windows.Forms.CheckBox
        Me.cobLimMode2 = New System.Windows.Forms.ComboBox
        Me.LabelOVP2 = New System.Windows.Forms.Label
        Me.cobRelaycon2 = New System.Windows.Forms.ComboBox
        Me.LabelRelayCon2 = New System.Windows.Forms.Label
        Me.LabelLimMode2 = New System.Windows.Forms.Label
        Me.NumintRate2 = New System.Windows.Forms.NumericUpDown
        Me.LabelintRate2 = New System.Windows.Forms.Label
        Me.GroupBoxPicture = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ButData = New System.Windows.Forms.Button
        Me.ButSetting = New System.Windows.Forms.Button
        Me.ButStop = New System.Windows.Forms.Button
        Me.ButRun = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cobCurrdiv = New System.Windows.Forms.ComboBox
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.cobTimediv = New System.Windows.Forms.ComboBox
        Me.ButtonDataload = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ButtonPCWCH2 = New System.Windows.Forms.Button
        Me.ButtonPCWCH1 = New System.Windows.Forms.Button
        Me.GroupBoxViewDVM2 = New System.Windows.Forms.GroupBox
        Me.ButtonReload2 = New System.Windows.Forms.Button
        Me.LabelSourceDVM2 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cobType2 = New System.Windows.Forms.ComboBox
        Me.cobRang2 = New System.Windows.Forms.ComboBox
        Me.LabelType2 = New System.Windows.Forms.Label
        Me.LabelRang2 = New System.Windows.Forms.Label
        Me.ButtonProgram = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cobType = New System.Windows.Forms.ComboBox
        Me.cobRang = New System.Windows.Forms.ComboBox
        Me.LabelType = New System.Windows.Forms.Label
        Me.LabelRang = New System.Windows.Forms.Label
        Me.ButtonSource = New System.Windows.Forms.Button
        Me.GroupBoxViewVI = New System.Windows.Forms.GroupBox
        Me.LabelRear = New System.Windows.Forms.Label
        Me.ButtonRear = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.LabelSourceCurr = New System.Windows.Forms.Label
        Me.ButtonOutput = New System.Windows.Forms.Button
        Me.LabelSourceVolt = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.LabelCurr = New System.Windows.Forms.Label
        Me.NumCurr = New System.Windows.Forms.NumericUpDown
        Me.LabelVolt = New System.Windows.Forms.Label
        Me.NumVolt = New System.Windows.Forms.NumericUpDown
        Me.GroupBoxViewVI2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonOutput2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelSourceCurr2 = New System.Windows.Forms.Label
        Me.LabelSourceVolt2 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumCurr2 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.NumVolt2 = New System.Windows.Forms.NumericUpDown
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.ButtonSendprogram = New System.Windows.Forms.Button
        Me.ButtonStopprogram = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cobProgramCurr = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cobProgramVolt = New System.Windows.Forms.ComboBox
        Me.Pic1 = New System.Windows.Forms.PictureBox
        Me.ButtonView = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ProDataGridView = New System.Windows.Forms.DataGridView
        Me.Setup = New System.Windows.Forms.DataGridViewButtonColumn
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.V = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.I = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonSaveAs = New System.Windows.Forms.Button
        Me.ButtonLoad = New System.Windows.Forms.Button
        Me.LabStep = New System.Windows.Forms.Label
        Me.numStep = New System.Windows.Forms.NumericUpDown
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.DVM_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.DVM_Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBoxPulse.SuspendLayout()
        CType(Me.NumPulseAver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseintTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPulse2.SuspendLayout()
        CType(Me.NumPulseAver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseLevel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseDelay2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPulseintTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxViewDVM.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVandI.SuspendLayout()
        CType(Me.NumVIAver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownResistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOVP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumintRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxVandI2.SuspendLayout()
        CType(Me.NumVIAver2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numOVP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumintRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPicture.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxViewDVM2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBoxViewVI.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumCurr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumVolt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxViewVI2.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumCurr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumVolt2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ProDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ConnectMenu, Me.ActionToolStripMenuItem, Me.HelpMenu, Me.ViewVToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1120, 25)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveVANDIToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(53, 21)
        Me.FileMenu.Text = "File(&F)"
        '
        'SaveVANDIToolStripMenuItem
        '
        Me.SaveVANDIToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SVICH1ToolStripMenuItem, Me.SVICH2ToolStripMenuItem})
        Me.SaveVANDIToolStripMenuItem.Name = "SaveVANDIToolStripMenuItem"
        Me.SaveVANDIToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SaveVANDIToolStripMenuItem.Text = "Save V AND I"
        '
        'SVICH1ToolStripMenuItem
        '
        Me.SVICH1ToolStripMenuItem.Name = "SVICH1ToolStripMenuItem"
        Me.SVICH1ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.SVICH1ToolStripMenuItem.Text = "CH1"
        '
        'SVICH2ToolStripMenuItem
        '
        Me.SVICH2ToolStripMenuItem.Name = "SVICH2ToolStripMenuItem"
        Me.SVICH2ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.SVICH2ToolStripMenuItem.Text = "CH2"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ExitToolStripMenuItem.Text = "Exit(&X)"
        '
        'ConnectMenu
        '
        Me.ConnectMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.DisconnectToolStripMenuItem})
        Me.ConnectMenu.Name = "ConnectMenu"
        Me.ConnectMenu.Size = New System.Drawing.Size(83, 21)
        Me.ConnectMenu.Text = "Connect(&C)"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ConnectToolStripMenuItem.Text = "Connect"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RealTimeCurrentToolStripMenuItem, Me.PulseCurrentToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(72, 21)
        Me.ActionToolStripMenuItem.Text = "Action(&A)"
        '
        'RealTimeCurrentToolStripMenuItem
        '
        Me.RealTimeCurrentToolStripMenuItem.Name = "RealTimeCurrentToolStripMenuItem"
        Me.RealTimeCurrentToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.RealTimeCurrentToolStripMenuItem.Text = "Real time Current"
        '
        'PulseCurrentToolStripMenuItem
        '
        Me.PulseCurrentToolStripMenuItem.Name = "PulseCurrentToolStripMenuItem"
        Me.PulseCurrentToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.PulseCurrentToolStripMenuItem.Text = "5000 Pulse Current"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(64, 21)
        Me.HelpMenu.Text = "Help(&H)"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(174, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AboutToolStripMenuItem.Text = "About(&A) ..."
        '
        'ViewVToolStripMenuItem
        '
        Me.ViewVToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoltageToolStripMenuItem1, Me.CurrentToolStripMenuItem1})
        Me.ViewVToolStripMenuItem.Name = "ViewVToolStripMenuItem"
        Me.ViewVToolStripMenuItem.Size = New System.Drawing.Size(63, 21)
        Me.ViewVToolStripMenuItem.Text = "View(&V)"
        Me.ViewVToolStripMenuItem.Visible = False
        '
        'VoltageToolStripMenuItem1
        '
        Me.VoltageToolStripMenuItem1.Name = "VoltageToolStripMenuItem1"
        Me.VoltageToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.VoltageToolStripMenuItem1.Text = "Voltage"
        '
        'CurrentToolStripMenuItem1
        '
        Me.CurrentToolStripMenuItem1.Name = "CurrentToolStripMenuItem1"
        Me.CurrentToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.CurrentToolStripMenuItem1.Text = "Current"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 668)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1120, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.ForeColor = System.Drawing.Color.Red
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(26, 17)
        Me.ToolStripStatusLabel.Text = "OK"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.GroupBoxPulse)
        Me.Panel2.Controls.Add(Me.GroupBoxPulse2)
        Me.Panel2.Controls.Add(Me.GroupBoxViewDVM)
        Me.Panel2.Controls.Add(Me.GroupBoxVandI)
        Me.Panel2.Controls.Add(Me.GroupBoxVandI2)
        Me.Panel2.Controls.Add(Me.GroupBoxPicture)
        Me.Panel2.Controls.Add(Me.ButtonPCWCH2)
        Me.Panel2.Controls.Add(Me.ButtonPCWCH1)
        Me.Panel2.Controls.Add(Me.GroupBoxViewDVM2)
        Me.Panel2.Controls.Add(Me.GroupBox9)
        Me.Panel2.Controls.Add(Me.ButtonProgram)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Controls.Add(Me.ButtonSource)
        Me.Panel2.Controls.Add(Me.GroupBoxViewVI)
        Me.Panel2.Controls.Add(Me.GroupBoxViewVI2)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Location = New System.Drawing.Point(0, 53)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1176, 617)
        Me.Panel2.TabIndex = 16
        '
        'GroupBoxPulse
        '
        Me.GroupBoxPulse.Controls.Add(Me.CheckBox2)
        Me.GroupBoxPulse.Controls.Add(Me.LabelPulseAver)
        Me.GroupBoxPulse.Controls.Add(Me.NumPulseAver)
        Me.GroupBoxPulse.Controls.Add(Me.LabelPulseLevel)
        Me.GroupBoxPulse.Controls.Add(Me.NumPulseLevel)
        Me.GroupBoxPulse.Controls.Add(Me.LabelPulseDelay)
        Me.GroupBoxPulse.Controls.Add(Me.NumPulseDelay)
        Me.GroupBoxPulse.Controls.Add(Me.LabelPulseintTime)
        Me.GroupBoxPulse.Controls.Add(Me.NumPulseintTime)
        Me.GroupBoxPulse.Controls.Add(Me.cobPulseMode)
        Me.GroupBoxPulse.Controls.Add(Me.LabelPulseMode)
        Me.GroupBoxPulse.Location = New System.Drawing.Point(11, 385)
        Me.GroupBoxPulse.Name = "GroupBoxPulse"
        Me.GroupBoxPulse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxPulse.Size = New System.Drawing.Size(224, 168)
        Me.GroupBoxPulse.TabIndex = 31
        Me.GroupBoxPulse.TabStop = False
        Me.GroupBoxPulse.Text = "Pulse Current Setting"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(177, 52)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox2.TabIndex = 33
        Me.CheckBox2.Text = "Auto"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'LabelPulseAver
        '
        Me.LabelPulseAver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseAver.Location = New System.Drawing.Point(6, 134)
        Me.LabelPulseAver.Name = "LabelPulseAver"
        Me.LabelPulseAver.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseAver.TabIndex = 31
        Me.LabelPulseAver.Text = "AverRead :"
        Me.LabelPulseAver.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseAver
        '
        Me.NumPulseAver.Location = New System.Drawing.Point(87, 132)
        Me.NumPulseAver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumPulseAver.Name = "NumPulseAver"
        Me.NumPulseAver.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseAver.TabIndex = 32
        Me.NumPulseAver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelPulseLevel
        '
        Me.LabelPulseLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseLevel.Location = New System.Drawing.Point(6, 107)
        Me.LabelPulseLevel.Name = "LabelPulseLevel"
        Me.LabelPulseLevel.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseLevel.TabIndex = 29
        Me.LabelPulseLevel.Text = "Level(A) :"
        Me.LabelPulseLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseLevel
        '
        Me.NumPulseLevel.DecimalPlaces = 3
        Me.NumPulseLevel.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.NumPulseLevel.Location = New System.Drawing.Point(88, 105)
        Me.NumPulseLevel.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumPulseLevel.Name = "NumPulseLevel"
        Me.NumPulseLevel.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseLevel.TabIndex = 30
        '
        'LabelPulseDelay
        '
        Me.LabelPulseDelay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseDelay.Location = New System.Drawing.Point(6, 80)
        Me.LabelPulseDelay.Name = "LabelPulseDelay"
        Me.LabelPulseDelay.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseDelay.TabIndex = 26
        Me.LabelPulseDelay.Text = "Delay(s) :"
        Me.LabelPulseDelay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseDelay
        '
        Me.NumPulseDelay.DecimalPlaces = 3
        Me.NumPulseDelay.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumPulseDelay.Location = New System.Drawing.Point(88, 77)
        Me.NumPulseDelay.Maximum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumPulseDelay.Name = "NumPulseDelay"
        Me.NumPulseDelay.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseDelay.TabIndex = 28
        '
        'LabelPulseintTime
        '
        Me.LabelPulseintTime.Location = New System.Drawing.Point(6, 53)
        Me.LabelPulseintTime.Name = "LabelPulseintTime"
        Me.LabelPulseintTime.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseintTime.TabIndex = 25
        Me.LabelPulseintTime.Text = "IntTime(s) :"
        Me.LabelPulseintTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseintTime
        '
        Me.NumPulseintTime.DecimalPlaces = 2
        Me.NumPulseintTime.Increment = New Decimal(New Integer() {34, 0, 0, 0})
        Me.NumPulseintTime.Location = New System.Drawing.Point(88, 51)
        Me.NumPulseintTime.Maximum = New Decimal(New Integer() {833333, 0, 0, 0})
        Me.NumPulseintTime.Minimum = New Decimal(New Integer() {33, 0, 0, 0})
        Me.NumPulseintTime.Name = "NumPulseintTime"
        Me.NumPulseintTime.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseintTime.TabIndex = 27
        Me.NumPulseintTime.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'cobPulseMode
        '
        Me.cobPulseMode.FormattingEnabled = True
        Me.cobPulseMode.Items.AddRange(New Object() {"HIGH", "LOW", "AVERage"})
        Me.cobPulseMode.Location = New System.Drawing.Point(88, 24)
        Me.cobPulseMode.Name = "cobPulseMode"
        Me.cobPulseMode.Size = New System.Drawing.Size(85, 20)
        Me.cobPulseMode.TabIndex = 24
        Me.cobPulseMode.Text = "HIGH"
        '
        'LabelPulseMode
        '
        Me.LabelPulseMode.Location = New System.Drawing.Point(6, 27)
        Me.LabelPulseMode.Name = "LabelPulseMode"
        Me.LabelPulseMode.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseMode.TabIndex = 23
        Me.LabelPulseMode.Text = "Mode :"
        Me.LabelPulseMode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBoxPulse2
        '
        Me.GroupBoxPulse2.Controls.Add(Me.CheckBox3)
        Me.GroupBoxPulse2.Controls.Add(Me.LabelPulseAver2)
        Me.GroupBoxPulse2.Controls.Add(Me.NumPulseAver2)
        Me.GroupBoxPulse2.Controls.Add(Me.LabelPulseLevel2)
        Me.GroupBoxPulse2.Controls.Add(Me.NumPulseLevel2)
        Me.GroupBoxPulse2.Controls.Add(Me.LabelPulseDelay2)
        Me.GroupBoxPulse2.Controls.Add(Me.NumPulseDelay2)
        Me.GroupBoxPulse2.Controls.Add(Me.LabelPulseintTime2)
        Me.GroupBoxPulse2.Controls.Add(Me.NumPulseintTime2)
        Me.GroupBoxPulse2.Controls.Add(Me.cobPulseMode2)
        Me.GroupBoxPulse2.Controls.Add(Me.LabelPulseMode2)
        Me.GroupBoxPulse2.Location = New System.Drawing.Point(244, 385)
        Me.GroupBoxPulse2.Name = "GroupBoxPulse2"
        Me.GroupBoxPulse2.Size = New System.Drawing.Size(224, 168)
        Me.GroupBoxPulse2.TabIndex = 37
        Me.GroupBoxPulse2.TabStop = False
        Me.GroupBoxPulse2.Text = "Pulse Current Setting"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(177, 52)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox3.TabIndex = 33
        Me.CheckBox3.Text = "Auto"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'LabelPulseAver2
        '
        Me.LabelPulseAver2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseAver2.Location = New System.Drawing.Point(6, 134)
        Me.LabelPulseAver2.Name = "LabelPulseAver2"
        Me.LabelPulseAver2.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseAver2.TabIndex = 31
        Me.LabelPulseAver2.Text = "AverRead :"
        Me.LabelPulseAver2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseAver2
        '
        Me.NumPulseAver2.Location = New System.Drawing.Point(87, 132)
        Me.NumPulseAver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumPulseAver2.Name = "NumPulseAver2"
        Me.NumPulseAver2.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseAver2.TabIndex = 32
        Me.NumPulseAver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelPulseLevel2
        '
        Me.LabelPulseLevel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseLevel2.Location = New System.Drawing.Point(6, 107)
        Me.LabelPulseLevel2.Name = "LabelPulseLevel2"
        Me.LabelPulseLevel2.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseLevel2.TabIndex = 29
        Me.LabelPulseLevel2.Text = "Level(A) :"
        Me.LabelPulseLevel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseLevel2
        '
        Me.NumPulseLevel2.DecimalPlaces = 3
        Me.NumPulseLevel2.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.NumPulseLevel2.Location = New System.Drawing.Point(88, 105)
        Me.NumPulseLevel2.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumPulseLevel2.Name = "NumPulseLevel2"
        Me.NumPulseLevel2.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseLevel2.TabIndex = 30
        '
        'LabelPulseDelay2
        '
        Me.LabelPulseDelay2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelPulseDelay2.Location = New System.Drawing.Point(6, 80)
        Me.LabelPulseDelay2.Name = "LabelPulseDelay2"
        Me.LabelPulseDelay2.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseDelay2.TabIndex = 26
        Me.LabelPulseDelay2.Text = "Delay(s) :"
        Me.LabelPulseDelay2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseDelay2
        '
        Me.NumPulseDelay2.DecimalPlaces = 3
        Me.NumPulseDelay2.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumPulseDelay2.Location = New System.Drawing.Point(88, 77)
        Me.NumPulseDelay2.Maximum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumPulseDelay2.Name = "NumPulseDelay2"
        Me.NumPulseDelay2.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseDelay2.TabIndex = 28
        '
        'LabelPulseintTime2
        '
        Me.LabelPulseintTime2.Location = New System.Drawing.Point(6, 53)
        Me.LabelPulseintTime2.Name = "LabelPulseintTime2"
        Me.LabelPulseintTime2.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseintTime2.TabIndex = 25
        Me.LabelPulseintTime2.Text = "IntTime(s) :"
        Me.LabelPulseintTime2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumPulseintTime2
        '
        Me.NumPulseintTime2.DecimalPlaces = 2
        Me.NumPulseintTime2.Increment = New Decimal(New Integer() {34, 0, 0, 0})
        Me.NumPulseintTime2.Location = New System.Drawing.Point(88, 51)
        Me.NumPulseintTime2.Maximum = New Decimal(New Integer() {833333, 0, 0, 0})
        Me.NumPulseintTime2.Minimum = New Decimal(New Integer() {33, 0, 0, 0})
        Me.NumPulseintTime2.Name = "NumPulseintTime2"
        Me.NumPulseintTime2.Size = New System.Drawing.Size(85, 21)
        Me.NumPulseintTime2.TabIndex = 27
        Me.NumPulseintTime2.Value = New Decimal(New Integer() {33, 0, 0, 0})
        '
        'cobPulseMode2
        '
        Me.cobPulseMode2.FormattingEnabled = True
        Me.cobPulseMode2.Items.AddRange(New Object() {"HIGH", "LOW", "AVERage"})
        Me.cobPulseMode2.Location = New System.Drawing.Point(88, 24)
        Me.cobPulseMode2.Name = "cobPulseMode2"
        Me.cobPulseMode2.Size = New System.Drawing.Size(85, 20)
        Me.cobPulseMode2.TabIndex = 24
        Me.cobPulseMode2.Text = "HIGH"
        '
        'LabelPulseMode2
        '
        Me.LabelPulseMode2.Location = New System.Drawing.Point(6, 27)
        Me.LabelPulseMode2.Name = "LabelPulseMode2"
        Me.LabelPulseMode2.Size = New System.Drawing.Size(70, 12)
        Me.LabelPulseMode2.TabIndex = 23
        Me.LabelPulseMode2.Text = "Mode :"
        Me.LabelPulseMode2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBoxViewDVM
        '
        Me.GroupBoxViewDVM.Controls.Add(Me.ButtonReload)
        Me.GroupBoxViewDVM.Controls.Add(Me.LabelSourceDVM)
        Me.GroupBoxViewDVM.Controls.Add(Me.PictureBox4)
        Me.GroupBoxViewDVM.Location = New System.Drawing.Point(11, 212)
        Me.GroupBoxViewDVM.Name = "GroupBoxViewDVM"
        Me.GroupBoxViewDVM.Size = New System.Drawing.Size(224, 66)
        Me.GroupBoxViewDVM.TabIndex = 41
        Me.GroupBoxViewDVM.TabStop = False
        Me.GroupBoxViewDVM.Text = "DVM"
        '
        'ButtonReload
        '
        Me.ButtonReload.Location = New System.Drawing.Point(192, 25)
        Me.ButtonReload.Name = "ButtonReload"
        Me.ButtonReload.Size = New System.Drawing.Size(26, 21)
        Me.ButtonReload.TabIndex = 39
        Me.ButtonReload.Text = "Reload"
        Me.ButtonReload.UseVisualStyleBackColor = True
        Me.ButtonReload.Visible = False
        '
        'LabelSourceDVM
        '
        Me.LabelSourceDVM.AutoSize = True
        Me.LabelSourceDVM.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.LabelSourceDVM.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceDVM.ForeColor = System.Drawing.Color.Chartreuse
        Me.LabelSourceDVM.Location = New System.Drawing.Point(64, 25)
        Me.LabelSourceDVM.Name = "LabelSourceDVM"
        Me.LabelSourceDVM.Size = New System.Drawing.Size(77, 20)
        Me.LabelSourceDVM.TabIndex = 38
        Me.LabelSourceDVM.Text = "00.000   v"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.PictureBox4.Location = New System.Drawing.Point(26, 18)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(160, 35)
        Me.PictureBox4.TabIndex = 26
        Me.PictureBox4.TabStop = False
        '
        'GroupBoxVandI
        '
        Me.GroupBoxVandI.Controls.Add(Me.LabelVIAver)
        Me.GroupBoxVandI.Controls.Add(Me.NumVIAver)
        Me.GroupBoxVandI.Controls.Add(Me.NumericUpDownResistance)
        Me.GroupBoxVandI.Controls.Add(Me.Label4)
        Me.GroupBoxVandI.Controls.Add(Me.numOVP)
        Me.GroupBoxVandI.Controls.Add(Me.CheckBoxOVP)
        Me.GroupBoxVandI.Controls.Add(Me.cobLimMode)
        Me.GroupBoxVandI.Controls.Add(Me.cobRecallSetup)
        Me.GroupBoxVandI.Controls.Add(Me.LabelRecallSetup)
        Me.GroupBoxVandI.Controls.Add(Me.LabelOVP)
        Me.GroupBoxVandI.Controls.Add(Me.cobRelaycon)
        Me.GroupBoxVandI.Controls.Add(Me.cobPowOnSetup)
        Me.GroupBoxVandI.Controls.Add(Me.LabelRelayCon)
        Me.GroupBoxVandI.Controls.Add(Me.LabelLimMode)
        Me.GroupBoxVandI.Controls.Add(Me.LabelPowOnsetup)
        Me.GroupBoxVandI.Controls.Add(Me.NumintRate)
        Me.GroupBoxVandI.Controls.Add(Me.LabelintRate)
        Me.GroupBoxVandI.Location = New System.Drawing.Point(10, 368)
        Me.GroupBoxVandI.Name = "GroupBoxVandI"
        Me.GroupBoxVandI.Size = New System.Drawing.Size(224, 234)
        Me.GroupBoxVandI.TabIndex = 35
        Me.GroupBoxVandI.TabStop = False
        Me.GroupBoxVandI.Text = "V AND I Setting"
        '
        'LabelVIAver
        '
        Me.LabelVIAver.AutoSize = True
        Me.LabelVIAver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelVIAver.Location = New System.Drawing.Point(116, 26)
        Me.LabelVIAver.Name = "LabelVIAver"
        Me.LabelVIAver.Size = New System.Drawing.Size(65, 12)
        Me.LabelVIAver.TabIndex = 36
        Me.LabelVIAver.Text = "AverRead :"
        '
        'NumVIAver
        '
        Me.NumVIAver.Location = New System.Drawing.Point(118, 44)
        Me.NumVIAver.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumVIAver.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumVIAver.Name = "NumVIAver"
        Me.NumVIAver.Size = New System.Drawing.Size(81, 21)
        Me.NumVIAver.TabIndex = 37
        Me.NumVIAver.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownResistance
        '
        Me.NumericUpDownResistance.DecimalPlaces = 3
        Me.NumericUpDownResistance.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownResistance.Location = New System.Drawing.Point(12, 198)
        Me.NumericUpDownResistance.Maximum = New Decimal(New Integer() {1000, 0, 0, 196608})
        Me.NumericUpDownResistance.Name = "NumericUpDownResistance"
        Me.NumericUpDownResistance.Size = New System.Drawing.Size(80, 21)
        Me.NumericUpDownResistance.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 12)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Resistance(ohm):"
        '
        'numOVP
        '
        Me.numOVP.DecimalPlaces = 2
        Me.numOVP.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.numOVP.Location = New System.Drawing.Point(13, 143)
        Me.numOVP.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.numOVP.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numOVP.Name = "numOVP"
        Me.numOVP.Size = New System.Drawing.Size(81, 21)
        Me.numOVP.TabIndex = 15
        Me.numOVP.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBoxOVP
        '
        Me.CheckBoxOVP.AutoSize = True
        Me.CheckBoxOVP.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxOVP.Location = New System.Drawing.Point(56, 122)
        Me.CheckBoxOVP.Name = "CheckBoxOVP"
        Me.CheckBoxOVP.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxOVP.TabIndex = 14
        Me.CheckBoxOVP.Text = "OFF"
        Me.CheckBoxOVP.UseVisualStyleBackColor = True
        '
        'cobLimMode
        '
        Me.cobLimMode.FormattingEnabled = True
        Me.cobLimMode.Items.AddRange(New Object() {"LIMit", "TRIP", "LIMITRELAY", "TRIPRELAY"})
        Me.cobLimMode.Location = New System.Drawing.Point(118, 92)
        Me.cobLimMode.Name = "cobLimMode"
        Me.cobLimMode.Size = New System.Drawing.Size(83, 20)
        Me.cobLimMode.TabIndex = 13
        Me.cobLimMode.Text = "LIMit"
        '
        'cobRecallSetup
        '
        Me.cobRecallSetup.FormattingEnabled = True
        Me.cobRecallSetup.Items.AddRange(New Object() {"RST", "SAV0", "SAV1", "SAV2", "SAV3", "SAV4"})
        Me.cobRecallSetup.Location = New System.Drawing.Point(118, 198)
        Me.cobRecallSetup.Name = "cobRecallSetup"
        Me.cobRecallSetup.Size = New System.Drawing.Size(83, 20)
        Me.cobRecallSetup.TabIndex = 12
        Me.cobRecallSetup.Text = "- - - - -"
        '
        'LabelRecallSetup
        '
        Me.LabelRecallSetup.AutoSize = True
        Me.LabelRecallSetup.Location = New System.Drawing.Point(117, 176)
        Me.LabelRecallSetup.Name = "LabelRecallSetup"
        Me.LabelRecallSetup.Size = New System.Drawing.Size(83, 12)
        Me.LabelRecallSetup.TabIndex = 10
        Me.LabelRecallSetup.Text = "RecallSetup :"
        '
        'LabelOVP
        '
        Me.LabelOVP.AutoSize = True
        Me.LabelOVP.Location = New System.Drawing.Point(9, 123)
        Me.LabelOVP.Name = "LabelOVP"
        Me.LabelOVP.Size = New System.Drawing.Size(47, 12)
        Me.LabelOVP.TabIndex = 9
        Me.LabelOVP.Text = "O.V.P :"
        '
        'cobRelaycon
        '
        Me.cobRelaycon.FormattingEnabled = True
        Me.cobRelaycon.Items.AddRange(New Object() {"ZERO", "ONE"})
        Me.cobRelaycon.Location = New System.Drawing.Point(117, 143)
        Me.cobRelaycon.Name = "cobRelaycon"
        Me.cobRelaycon.Size = New System.Drawing.Size(83, 20)
        Me.cobRelaycon.TabIndex = 8
        Me.cobRelaycon.Text = "ZERO"
        '
        'cobPowOnSetup
        '
        Me.cobPowOnSetup.FormattingEnabled = True
        Me.cobPowOnSetup.Items.AddRange(New Object() {"RST", "SAV0", "SAV1", "SAV2", "SAV3", "SAV4", "SAV5", "SAV6", "SAV7", "SAV8", "SAV9"})
        Me.cobPowOnSetup.Location = New System.Drawing.Point(12, 92)
        Me.cobPowOnSetup.Name = "cobPowOnSetup"
        Me.cobPowOnSetup.Size = New System.Drawing.Size(83, 20)
        Me.cobPowOnSetup.TabIndex = 7
        Me.cobPowOnSetup.Text = "RST"
        '
        'LabelRelayCon
        '
        Me.LabelRelayCon.AutoSize = True
        Me.LabelRelayCon.Location = New System.Drawing.Point(117, 123)
        Me.LabelRelayCon.Name = "LabelRelayCon"
        Me.LabelRelayCon.Size = New System.Drawing.Size(89, 12)
        Me.LabelRelayCon.TabIndex = 6
        Me.LabelRelayCon.Text = "RelayControl :"
        '
        'LabelLimMode
        '
        Me.LabelLimMode.AutoSize = True
        Me.LabelLimMode.Location = New System.Drawing.Point(117, 74)
        Me.LabelLimMode.Name = "LabelLimMode"
        Me.LabelLimMode.Size = New System.Drawing.Size(59, 12)
        Me.LabelLimMode.TabIndex = 4
        Me.LabelLimMode.Text = "LimMode :"
        '
        'LabelPowOnsetup
        '
        Me.LabelPowOnsetup.AutoSize = True
        Me.LabelPowOnsetup.Location = New System.Drawing.Point(9, 74)
        Me.LabelPowOnsetup.Name = "LabelPowOnsetup"
        Me.LabelPowOnsetup.Size = New System.Drawing.Size(77, 12)
        Me.LabelPowOnsetup.TabIndex = 2
        Me.LabelPowOnsetup.Text = "PowOnSetup :"
        '
        'NumintRate
        '
        Me.NumintRate.DecimalPlaces = 2
        Me.NumintRate.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumintRate.Location = New System.Drawing.Point(12, 45)
        Me.NumintRate.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumintRate.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumintRate.Name = "NumintRate"
        Me.NumintRate.Size = New System.Drawing.Size(82, 21)
        Me.NumintRate.TabIndex = 1
        Me.NumintRate.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'LabelintRate
        '
        Me.LabelintRate.AutoSize = True
        Me.LabelintRate.Location = New System.Drawing.Point(9, 26)
        Me.LabelintRate.Name = "LabelintRate"
        Me.LabelintRate.Size = New System.Drawing.Size(59, 12)
        Me.LabelintRate.TabIndex = 0
        Me.LabelintRate.Text = "IntRate :"
        '
        'GroupBoxVandI2
        '
        Me.GroupBoxVandI2.Controls.Add(Me.LabelVIAver2)
        Me.GroupBoxVandI2.Controls.Add(Me.NumVIAver2)
        Me.GroupBoxVandI2.Controls.Add(Me.numOVP2)
        Me.GroupBoxVandI2.Controls.Add(Me.CheckBoxOVP2)
        Me.GroupBoxVandI2.Controls.Add(Me.cobLimMode2)
        Me.GroupBoxVandI2.Controls.Add(Me.LabelOVP2)
        Me.GroupBoxVandI2.Controls.Add(Me.cobRelaycon2)
        Me.GroupBoxVandI2.Controls.Add(Me.LabelRelayCon2)
        Me.GroupBoxVandI2.Controls.Add(Me.LabelLimMode2)
        Me.GroupBoxVandI2.Controls.Add(Me.NumintRate2)
        Me.GroupBoxVandI2.Controls.Add(Me.LabelintRate2)
        Me.GroupBoxVandI2.Location = New System.Drawing.Point(243, 368)
        Me.GroupBoxVandI2.Name = "GroupBoxVandI2"
        Me.GroupBoxVandI2.Size = New System.Drawing.Size(224, 234)
        Me.GroupBoxVandI2.TabIndex = 38
        Me.GroupBoxVandI2.TabStop = False
        Me.GroupBoxVandI2.Text = "V AND I Setting"
        '
        'LabelVIAver2
        '
        Me.LabelVIAver2.AutoSize = True
        Me.LabelVIAver2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelVIAver2.Location = New System.Drawing.Point(123, 25)
        Me.LabelVIAver2.Name = "LabelVIAver2"
        Me.LabelVIAver2.Size = New System.Drawing.Size(65, 12)
        Me.LabelVIAver2.TabIndex = 51
        Me.LabelVIAver2.Text = "AverRead :"
        '
        'NumVIAver2
        '
        Me.NumVIAver2.Location = New System.Drawing.Point(125, 43)
        Me.NumVIAver2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumVIAver2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumVIAver2.Name = "NumVIAver2"
        Me.NumVIAver2.Size = New System.Drawing.Size(81, 21)
        Me.NumVIAver2.TabIndex = 52
        Me.NumVIAver2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numOVP2
        '
        Me.numOVP2.DecimalPlaces = 2
        Me.numOVP2.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.numOVP2.Location = New System.Drawing.Point(20, 142)
        Me.numOVP2.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.numOVP2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numOVP2.Name = "numOVP2"
        Me.numOVP2.Size = New System.Drawing.Size(81, 21)
        Me.numOVP2.TabIndex = 50
        Me.numOVP2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBoxOVP2
        '
        Me.CheckBoxOVP2.AutoSize = True
        Me.CheckBoxOVP2.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxOVP2.Location = New System.Drawing.Point(63, 121)
        Me.CheckBoxOVP2.Name = "CheckBoxOVP2"
        Me.CheckBoxOVP2.Size = New System.Drawing.Size(42, 16)
        Me.CheckBoxOVP2.TabIndex = 49
        Me.CheckBoxOVP2.Text = "OFF"
        Me.CheckBoxOVP2.UseVisualStyleBackColor = True
        '
        'cobLimMode2
        '
        Me.cobLimMode2.FormattingEnabled = True
        Me.cobLimMode2.Items.AddRange(New Object() {"LIMit", "TRIP", "LIMITRELAY", "TRIPRELAY"})
        Me.cobLimMode2.Location = New System.Drawing.Point(125, 91)
        Me.cobLimMode2.Name = "cobLimMode2"
        Me.cobLimMode2.Size = New System.Drawing.Size(83, 20)
        Me.cobLimMode2.TabIndex = 48
        Me.cobLimMode2.Text = "LIMit"
        '
        'LabelOVP2
        '
        Me.LabelOVP2.AutoSize = True
        Me.LabelOVP2.Location = New System.Drawing.Point(16, 122)
        Me.LabelOVP2.Name = "LabelOVP2"
        Me.LabelOVP2.Size = New System.Drawing.Size(47, 12)
        Me.LabelOVP2.TabIndex = 45
        Me.LabelOVP2.Text = "O.V.P :"
        '
        'cobRelaycon2
        '
        Me.cobRelaycon2.FormattingEnabled = True
        Me.cobRelaycon2.Items.AddRange(New Object() {"ZERO", "ONE"})
        Me.cobRelaycon2.Location = New System.Drawing.Point(124, 142)
        Me.cobRelaycon2.Name = "cobRelaycon2"
        Me.cobRelaycon2.Size = New System.Drawing.Size(83, 20)
        Me.cobRelaycon2.TabIndex = 44
        Me.cobRelaycon2.Text = "ZERO"
        '
        'LabelRelayCon2
        '
        Me.LabelRelayCon2.AutoSize = True
        Me.LabelRelayCon2.Location = New System.Drawing.Point(124, 122)
        Me.LabelRelayCon2.Name = "LabelRelayCon2"
        Me.LabelRelayCon2.Size = New System.Drawing.Size(89, 12)
        Me.LabelRelayCon2.TabIndex = 42
        Me.LabelRelayCon2.Text = "RelayControl :"
        '
        'LabelLimMode2
        '
        Me.LabelLimMode2.AutoSize = True
        Me.LabelLimMode2.Location = New System.Drawing.Point(124, 73)
        Me.LabelLimMode2.Name = "LabelLimMode2"
        Me.LabelLimMode2.Size = New System.Drawing.Size(59, 12)
        Me.LabelLimMode2.TabIndex = 41
        Me.LabelLimMode2.Text = "LimMode :"
        '
        'NumintRate2
        '
        Me.NumintRate2.DecimalPlaces = 2
        Me.NumintRate2.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumintRate2.Location = New System.Drawing.Point(19, 44)
        Me.NumintRate2.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumintRate2.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumintRate2.Name = "NumintRate2"
        Me.NumintRate2.Size = New System.Drawing.Size(82, 21)
        Me.NumintRate2.TabIndex = 39
        Me.NumintRate2.Value = New Decimal(New Integer() {1, 0, 0, 131072})
        '
        'LabelintRate2
        '
        Me.LabelintRate2.AutoSize = True
        Me.LabelintRate2.Location = New System.Drawing.Point(16, 25)
        Me.LabelintRate2.Name = "LabelintRate2"
        Me.LabelintRate2.Size = New System.Drawing.Size(59, 12)
        Me.LabelintRate2.TabIndex = 38
        Me.LabelintRate2.Text = "IntRate :"
        '
        'GroupBoxPicture
        '
        Me.GroupBoxPicture.Controls.Add(Me.Panel3)
        Me.GroupBoxPicture.Controls.Add(Me.Button1)
        Me.GroupBoxPicture.Controls.Add(Me.cobCurrdiv)
        Me.GroupBoxPicture.Controls.Add(Me.VScrollBar1)
        Me.GroupBoxPicture.Controls.Add(Me.HScrollBar1)
        Me.GroupBoxPicture.Controls.Add(Me.cobTimediv)
        Me.GroupBoxPicture.Controls.Add(Me.ButtonDataload)
        Me.GroupBoxPicture.Controls.Add(Me.PictureBox1)
        Me.GroupBoxPicture.Location = New System.Drawing.Point(479, 92)
        Me.GroupBoxPicture.Name = "GroupBoxPicture"
        Me.GroupBoxPicture.Size = New System.Drawing.Size(633, 505)
        Me.GroupBoxPicture.TabIndex = 34
        Me.GroupBoxPicture.TabStop = False
        Me.GroupBoxPicture.Text = "CH1 Pulse Current Waveform"
        Me.GroupBoxPicture.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ButData)
        Me.Panel3.Controls.Add(Me.ButSetting)
        Me.Panel3.Controls.Add(Me.ButStop)
        Me.Panel3.Controls.Add(Me.ButRun)
        Me.Panel3.Location = New System.Drawing.Point(23, 16)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(547, 23)
        Me.Panel3.TabIndex = 38
        '
        'ButData
        '
        Me.ButData.Location = New System.Drawing.Point(402, -1)
        Me.ButData.Name = "ButData"
        Me.ButData.Size = New System.Drawing.Size(75, 23)
        Me.ButData.TabIndex = 3
        Me.ButData.Text = "Data"
        Me.ButData.UseVisualStyleBackColor = True
        '
        'ButSetting
        '
        Me.ButSetting.Location = New System.Drawing.Point(259, -1)
        Me.ButSetting.Name = "ButSetting"
        Me.ButSetting.Size = New System.Drawing.Size(75, 23)
        Me.ButSetting.TabIndex = 2
        Me.ButSetting.Text = "Setting"
        Me.ButSetting.UseVisualStyleBackColor = True
        '
        'ButStop
        '
        Me.ButStop.Location = New System.Drawing.Point(116, 0)
        Me.ButStop.Name = "ButStop"
        Me.ButStop.Size = New System.Drawing.Size(75, 23)
        Me.ButStop.TabIndex = 1
        Me.ButStop.Text = "Stop"
        Me.ButStop.UseVisualStyleBackColor = True
        '
        'ButRun
        '
        Me.ButRun.Location = New System.Drawing.Point(19, 0)
        Me.ButRun.Name = "ButRun"
        Me.ButRun.Size = New System.Drawing.Size(75, 23)
        Me.ButRun.TabIndex = 0
        Me.ButRun.Text = "Run"
        Me.ButRun.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(321, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 23)
        Me.Button1.TabIndex = 39
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cobCurrdiv
        '
        Me.cobCurrdiv.FormattingEnabled = True
        Me.cobCurrdiv.Items.AddRange(New Object() {"10mA/div", "20mA/div", "50mA/div", "100mA/div", "200mA/div", "500mA/div", "Auto"})
        Me.cobCurrdiv.Location = New System.Drawing.Point(223, 18)
        Me.cobCurrdiv.Name = "cobCurrdiv"
        Me.cobCurrdiv.Size = New System.Drawing.Size(77, 20)
        Me.cobCurrdiv.TabIndex = 37
        Me.cobCurrdiv.Text = "Auto"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(601, 43)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(18, 430)
        Me.VScrollBar1.TabIndex = 36
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(23, 482)
        Me.HScrollBar1.Maximum = 508
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(580, 17)
        Me.HScrollBar1.TabIndex = 35
        '
        'cobTimediv
        '
        Me.cobTimediv.FormattingEnabled = True
        Me.cobTimediv.Items.AddRange(New Object() {"33us/div", "100us/div", "200us/div", "500us/div", "1ms/div", "2ms/div", "5ms/div", "10ms/div", "Auto"})
        Me.cobTimediv.Location = New System.Drawing.Point(136, 18)
        Me.cobTimediv.Name = "cobTimediv"
        Me.cobTimediv.Size = New System.Drawing.Size(81, 20)
        Me.cobTimediv.TabIndex = 34
        Me.cobTimediv.Text = "Auto"
        '
        'ButtonDataload
        '
        Me.ButtonDataload.Location = New System.Drawing.Point(40, 18)
        Me.ButtonDataload.Name = "ButtonDataload"
        Me.ButtonDataload.Size = New System.Drawing.Size(72, 21)
        Me.ButtonDataload.TabIndex = 33
        Me.ButtonDataload.Text = "Data Load "
        Me.ButtonDataload.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(23, 43)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(575, 436)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'ButtonPCWCH2
        '
        Me.ButtonPCWCH2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH2.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH2.FlatAppearance.BorderSize = 0
        Me.ButtonPCWCH2.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH2.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ButtonPCWCH2.Location = New System.Drawing.Point(793, 56)
        Me.ButtonPCWCH2.Name = "ButtonPCWCH2"
        Me.ButtonPCWCH2.Size = New System.Drawing.Size(315, 45)
        Me.ButtonPCWCH2.TabIndex = 42
        Me.ButtonPCWCH2.Text = "Channel 2"
        Me.ButtonPCWCH2.UseVisualStyleBackColor = False
        '
        'ButtonPCWCH1
        '
        Me.ButtonPCWCH1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH1.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH1.FlatAppearance.BorderSize = 0
        Me.ButtonPCWCH1.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH1.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonPCWCH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ButtonPCWCH1.Location = New System.Drawing.Point(479, 56)
        Me.ButtonPCWCH1.Name = "ButtonPCWCH1"
        Me.ButtonPCWCH1.Size = New System.Drawing.Size(315, 45)
        Me.ButtonPCWCH1.TabIndex = 41
        Me.ButtonPCWCH1.Text = "Channel 1"
        Me.ButtonPCWCH1.UseVisualStyleBackColor = False
        '
        'GroupBoxViewDVM2
        '
        Me.GroupBoxViewDVM2.Controls.Add(Me.ButtonReload2)
        Me.GroupBoxViewDVM2.Controls.Add(Me.LabelSourceDVM2)
        Me.GroupBoxViewDVM2.Controls.Add(Me.PictureBox3)
        Me.GroupBoxViewDVM2.Location = New System.Drawing.Point(243, 212)
        Me.GroupBoxViewDVM2.Name = "GroupBoxViewDVM2"
        Me.GroupBoxViewDVM2.Size = New System.Drawing.Size(224, 66)
        Me.GroupBoxViewDVM2.TabIndex = 40
        Me.GroupBoxViewDVM2.TabStop = False
        Me.GroupBoxViewDVM2.Text = "DVM"
        '
        'ButtonReload2
        '
        Me.ButtonReload2.Location = New System.Drawing.Point(192, 25)
        Me.ButtonReload2.Name = "ButtonReload2"
        Me.ButtonReload2.Size = New System.Drawing.Size(26, 21)
        Me.ButtonReload2.TabIndex = 39
        Me.ButtonReload2.Text = "Reload"
        Me.ButtonReload2.UseVisualStyleBackColor = True
        Me.ButtonReload2.Visible = False
        '
        'LabelSourceDVM2
        '
        Me.LabelSourceDVM2.AutoSize = True
        Me.LabelSourceDVM2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.LabelSourceDVM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceDVM2.ForeColor = System.Drawing.Color.Cyan
        Me.LabelSourceDVM2.Location = New System.Drawing.Point(64, 25)
        Me.LabelSourceDVM2.Name = "LabelSourceDVM2"
        Me.LabelSourceDVM2.Size = New System.Drawing.Size(77, 20)
        Me.LabelSourceDVM2.TabIndex = 38
        Me.LabelSourceDVM2.Text = "00.000   v"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(26, 18)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(160, 35)
        Me.PictureBox3.TabIndex = 26
        Me.PictureBox3.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cobType2)
        Me.GroupBox9.Controls.Add(Me.cobRang2)
        Me.GroupBox9.Controls.Add(Me.LabelType2)
        Me.GroupBox9.Controls.Add(Me.LabelRang2)
        Me.GroupBox9.Location = New System.Drawing.Point(243, 285)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(224, 72)
        Me.GroupBox9.TabIndex = 36
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Configure Measurement"
        '
        'cobType2
        '
        Me.cobType2.FormattingEnabled = True
        Me.cobType2.Items.AddRange(New Object() {"V AND I", "DVMeter", "PCURrent", "LINTegration"})
        Me.cobType2.Location = New System.Drawing.Point(98, 18)
        Me.cobType2.Name = "cobType2"
        Me.cobType2.Size = New System.Drawing.Size(88, 20)
        Me.cobType2.TabIndex = 23
        Me.cobType2.Text = "V AND I"
        '
        'cobRang2
        '
        Me.cobRang2.FormattingEnabled = True
        Me.cobRang2.Location = New System.Drawing.Point(98, 42)
        Me.cobRang2.Name = "cobRang2"
        Me.cobRang2.Size = New System.Drawing.Size(88, 20)
        Me.cobRang2.TabIndex = 22
        Me.cobRang2.Text = "1.5A"
        '
        'LabelType2
        '
        Me.LabelType2.AutoSize = True
        Me.LabelType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelType2.Location = New System.Drawing.Point(41, 20)
        Me.LabelType2.Name = "LabelType2"
        Me.LabelType2.Size = New System.Drawing.Size(41, 12)
        Me.LabelType2.TabIndex = 20
        Me.LabelType2.Text = "Type :"
        '
        'LabelRang2
        '
        Me.LabelRang2.AutoSize = True
        Me.LabelRang2.Location = New System.Drawing.Point(41, 45)
        Me.LabelRang2.Name = "LabelRang2"
        Me.LabelRang2.Size = New System.Drawing.Size(41, 12)
        Me.LabelRang2.TabIndex = 19
        Me.LabelRang2.Text = "Rang :"
        '
        'ButtonProgram
        '
        Me.ButtonProgram.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonProgram.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonProgram.FlatAppearance.BorderSize = 0
        Me.ButtonProgram.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonProgram.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ButtonProgram.Location = New System.Drawing.Point(560, 1)
        Me.ButtonProgram.Name = "ButtonProgram"
        Me.ButtonProgram.Size = New System.Drawing.Size(563, 48)
        Me.ButtonProgram.TabIndex = 24
        Me.ButtonProgram.Text = "Program Function"
        Me.ButtonProgram.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cobType)
        Me.GroupBox3.Controls.Add(Me.cobRang)
        Me.GroupBox3.Controls.Add(Me.LabelType)
        Me.GroupBox3.Controls.Add(Me.LabelRang)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 285)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(224, 72)
        Me.GroupBox3.TabIndex = 26
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Configure Measurement"
        '
        'cobType
        '
        Me.cobType.FormattingEnabled = True
        Me.cobType.Items.AddRange(New Object() {"V AND I", "PCURrent", "LINTegration"})
        Me.cobType.Location = New System.Drawing.Point(98, 18)
        Me.cobType.Name = "cobType"
        Me.cobType.Size = New System.Drawing.Size(88, 20)
        Me.cobType.TabIndex = 23
        Me.cobType.Text = "V AND I"
        '
        'cobRang
        '
        Me.cobRang.FormattingEnabled = True
        Me.cobRang.Location = New System.Drawing.Point(98, 42)
        Me.cobRang.Name = "cobRang"
        Me.cobRang.Size = New System.Drawing.Size(88, 20)
        Me.cobRang.TabIndex = 22
        Me.cobRang.Text = "5A"
        '
        'LabelType
        '
        Me.LabelType.AutoSize = True
        Me.LabelType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelType.Location = New System.Drawing.Point(41, 20)
        Me.LabelType.Name = "LabelType"
        Me.LabelType.Size = New System.Drawing.Size(41, 12)
        Me.LabelType.TabIndex = 20
        Me.LabelType.Text = "Type :"
        '
        'LabelRang
        '
        Me.LabelRang.AutoSize = True
        Me.LabelRang.Location = New System.Drawing.Point(41, 45)
        Me.LabelRang.Name = "LabelRang"
        Me.LabelRang.Size = New System.Drawing.Size(41, 12)
        Me.LabelRang.TabIndex = 19
        Me.LabelRang.Text = "Rang :"
        '
        'ButtonSource
        '
        Me.ButtonSource.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonSource.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonSource.FlatAppearance.BorderSize = 0
        Me.ButtonSource.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonSource.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        Me.ButtonSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ButtonSource.Location = New System.Drawing.Point(-2, 1)
        Me.ButtonSource.Name = "ButtonSource"
        Me.ButtonSource.Size = New System.Drawing.Size(563, 48)
        Me.ButtonSource.TabIndex = 23
        Me.ButtonSource.Text = "Source Measurement"
        Me.ButtonSource.UseVisualStyleBackColor = False
        '
        'GroupBoxViewVI
        '
        Me.GroupBoxViewVI.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBoxViewVI.Controls.Add(Me.LabelRear)
        Me.GroupBoxViewVI.Controls.Add(Me.ButtonRear)
        Me.GroupBoxViewVI.Controls.Add(Me.Label12)
        Me.GroupBoxViewVI.Controls.Add(Me.LabelSourceCurr)
        Me.GroupBoxViewVI.Controls.Add(Me.ButtonOutput)
        Me.GroupBoxViewVI.Controls.Add(Me.LabelSourceVolt)
        Me.GroupBoxViewVI.Controls.Add(Me.PictureBox2)
        Me.GroupBoxViewVI.Controls.Add(Me.LabelCurr)
        Me.GroupBoxViewVI.Controls.Add(Me.NumCurr)
        Me.GroupBoxViewVI.Controls.Add(Me.LabelVolt)
        Me.GroupBoxViewVI.Controls.Add(Me.NumVolt)
        Me.GroupBoxViewVI.Location = New System.Drawing.Point(10, 62)
        Me.GroupBoxViewVI.Name = "GroupBoxViewVI"
        Me.GroupBoxViewVI.Size = New System.Drawing.Size(224, 141)
        Me.GroupBoxViewVI.TabIndex = 22
        Me.GroupBoxViewVI.TabStop = False
        Me.GroupBoxViewVI.Text = "CH1 V AND I"
        '
        'LabelRear
        '
        Me.LabelRear.AutoSize = True
        Me.LabelRear.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.LabelRear.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelRear.ForeColor = System.Drawing.Color.Red
        Me.LabelRear.Location = New System.Drawing.Point(29, 49)
        Me.LabelRear.Name = "LabelRear"
        Me.LabelRear.Size = New System.Drawing.Size(50, 24)
        Me.LabelRear.TabIndex = 37
        Me.LabelRear.Text = "Rear"
        '
        'ButtonRear
        '
        Me.ButtonRear.BackColor = System.Drawing.Color.White
        Me.ButtonRear.ForeColor = System.Drawing.Color.Black
        Me.ButtonRear.Location = New System.Drawing.Point(4, 109)
        Me.ButtonRear.Name = "ButtonRear"
        Me.ButtonRear.Size = New System.Drawing.Size(58, 23)
        Me.ButtonRear.TabIndex = 36
        Me.ButtonRear.Text = "Rear"
        Me.ButtonRear.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(29, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 24)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "OFF"
        '
        'LabelSourceCurr
        '
        Me.LabelSourceCurr.AutoSize = True
        Me.LabelSourceCurr.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.LabelSourceCurr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceCurr.ForeColor = System.Drawing.Color.Chartreuse
        Me.LabelSourceCurr.Location = New System.Drawing.Point(98, 52)
        Me.LabelSourceCurr.Name = "LabelSourceCurr"
        Me.LabelSourceCurr.Size = New System.Drawing.Size(77, 20)
        Me.LabelSourceCurr.TabIndex = 20
        Me.LabelSourceCurr.Text = "0.0000  A"
        '
        'ButtonOutput
        '
        Me.ButtonOutput.BackColor = System.Drawing.Color.White
        Me.ButtonOutput.ForeColor = System.Drawing.Color.Black
        Me.ButtonOutput.Location = New System.Drawing.Point(4, 83)
        Me.ButtonOutput.Name = "ButtonOutput"
        Me.ButtonOutput.Size = New System.Drawing.Size(58, 23)
        Me.ButtonOutput.TabIndex = 25
        Me.ButtonOutput.Text = "Output"
        Me.ButtonOutput.UseVisualStyleBackColor = False
        '
        'LabelSourceVolt
        '
        Me.LabelSourceVolt.AutoSize = True
        Me.LabelSourceVolt.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.LabelSourceVolt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceVolt.ForeColor = System.Drawing.Color.Chartreuse
        Me.LabelSourceVolt.Location = New System.Drawing.Point(102, 26)
        Me.LabelSourceVolt.Name = "LabelSourceVolt"
        Me.LabelSourceVolt.Size = New System.Drawing.Size(72, 20)
        Me.LabelSourceVolt.TabIndex = 19
        Me.LabelSourceVolt.Text = "0.000   V"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(14, 18)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(181, 64)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'LabelCurr
        '
        Me.LabelCurr.AutoSize = True
        Me.LabelCurr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCurr.Location = New System.Drawing.Point(67, 114)
        Me.LabelCurr.Name = "LabelCurr"
        Me.LabelCurr.Size = New System.Drawing.Size(59, 12)
        Me.LabelCurr.TabIndex = 16
        Me.LabelCurr.Text = "Current :"
        '
        'NumCurr
        '
        Me.NumCurr.DecimalPlaces = 4
        Me.NumCurr.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumCurr.Location = New System.Drawing.Point(154, 112)
        Me.NumCurr.Name = "NumCurr"
        Me.NumCurr.Size = New System.Drawing.Size(62, 21)
        Me.NumCurr.TabIndex = 18
        '
        'LabelVolt
        '
        Me.LabelVolt.AutoSize = True
        Me.LabelVolt.Location = New System.Drawing.Point(66, 90)
        Me.LabelVolt.Name = "LabelVolt"
        Me.LabelVolt.Size = New System.Drawing.Size(59, 12)
        Me.LabelVolt.TabIndex = 15
        Me.LabelVolt.Text = "Voltage :"
        '
        'NumVolt
        '
        Me.NumVolt.DecimalPlaces = 3
        Me.NumVolt.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumVolt.Location = New System.Drawing.Point(154, 88)
        Me.NumVolt.Name = "NumVolt"
        Me.NumVolt.Size = New System.Drawing.Size(63, 21)
        Me.NumVolt.TabIndex = 17
        '
        'GroupBoxViewVI2
        '
        Me.GroupBoxViewVI2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBoxViewVI2.Controls.Add(Me.Label3)
        Me.GroupBoxViewVI2.Controls.Add(Me.ButtonOutput2)
        Me.GroupBoxViewVI2.Controls.Add(Me.Label2)
        Me.GroupBoxViewVI2.Controls.Add(Me.LabelSourceCurr2)
        Me.GroupBoxViewVI2.Controls.Add(Me.LabelSourceVolt2)
        Me.GroupBoxViewVI2.Controls.Add(Me.PictureBox5)
        Me.GroupBoxViewVI2.Controls.Add(Me.Label6)
        Me.GroupBoxViewVI2.Controls.Add(Me.NumCurr2)
        Me.GroupBoxViewVI2.Controls.Add(Me.Label7)
        Me.GroupBoxViewVI2.Controls.Add(Me.NumVolt2)
        Me.GroupBoxViewVI2.Location = New System.Drawing.Point(243, 62)
        Me.GroupBoxViewVI2.Name = "GroupBoxViewVI2"
        Me.GroupBoxViewVI2.Size = New System.Drawing.Size(224, 141)
        Me.GroupBoxViewVI2.TabIndex = 36
        Me.GroupBoxViewVI2.TabStop = False
        Me.GroupBoxViewVI2.Text = "CH2 V AND I"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(29, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 24)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Rear"
        '
        'ButtonOutput2
        '
        Me.ButtonOutput2.BackColor = System.Drawing.Color.White
        Me.ButtonOutput2.ForeColor = System.Drawing.Color.Black
        Me.ButtonOutput2.Location = New System.Drawing.Point(5, 83)
        Me.ButtonOutput2.Name = "ButtonOutput2"
        Me.ButtonOutput2.Size = New System.Drawing.Size(58, 23)
        Me.ButtonOutput2.TabIndex = 36
        Me.ButtonOutput2.Text = "Output"
        Me.ButtonOutput2.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(29, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 24)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "OFF"
        '
        'LabelSourceCurr2
        '
        Me.LabelSourceCurr2.AutoSize = True
        Me.LabelSourceCurr2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.LabelSourceCurr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceCurr2.ForeColor = System.Drawing.Color.Cyan
        Me.LabelSourceCurr2.Location = New System.Drawing.Point(98, 52)
        Me.LabelSourceCurr2.Name = "LabelSourceCurr2"
        Me.LabelSourceCurr2.Size = New System.Drawing.Size(77, 20)
        Me.LabelSourceCurr2.TabIndex = 20
        Me.LabelSourceCurr2.Text = "0.0000  A"
        '
        'LabelSourceVolt2
        '
        Me.LabelSourceVolt2.AutoSize = True
        Me.LabelSourceVolt2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.LabelSourceVolt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelSourceVolt2.ForeColor = System.Drawing.Color.Cyan
        Me.LabelSourceVolt2.Location = New System.Drawing.Point(102, 26)
        Me.LabelSourceVolt2.Name = "LabelSourceVolt2"
        Me.LabelSourceVolt2.Size = New System.Drawing.Size(72, 20)
        Me.LabelSourceVolt2.TabIndex = 19
        Me.LabelSourceVolt2.Text = "0.000   V"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(172, Byte), Integer))
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Location = New System.Drawing.Point(14, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(181, 64)
        Me.PictureBox5.TabIndex = 14
        Me.PictureBox5.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(67, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Current :"
        '
        'NumCurr2
        '
        Me.NumCurr2.DecimalPlaces = 4
        Me.NumCurr2.Increment = New Decimal(New Integer() {1, 0, 0, 262144})
        Me.NumCurr2.Location = New System.Drawing.Point(154, 112)
        Me.NumCurr2.Name = "NumCurr2"
        Me.NumCurr2.Size = New System.Drawing.Size(62, 21)
        Me.NumCurr2.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(66, 90)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 12)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Voltage :"
        '
        'NumVolt2
        '
        Me.NumVolt2.DecimalPlaces = 3
        Me.NumVolt2.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumVolt2.Location = New System.Drawing.Point(154, 88)
        Me.NumVolt2.Name = "NumVolt2"
        Me.NumVolt2.Size = New System.Drawing.Size(63, 21)
        Me.NumVolt2.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox7)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Location = New System.Drawing.Point(0, 48)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1142, 572)
        Me.Panel1.TabIndex = 32
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ButtonSendprogram)
        Me.GroupBox7.Controls.Add(Me.ButtonStopprogram)
        Me.GroupBox7.Location = New System.Drawing.Point(604, 423)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(445, 60)
        Me.GroupBox7.TabIndex = 43
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Output"
        '
        'ButtonSendprogram
        '
        Me.ButtonSendprogram.Enabled = False
        Me.ButtonSendprogram.Location = New System.Drawing.Point(95, 18)
        Me.ButtonSendprogram.Name = "ButtonSendprogram"
        Me.ButtonSendprogram.Size = New System.Drawing.Size(70, 30)
        Me.ButtonSendprogram.TabIndex = 22
        Me.ButtonSendprogram.Text = "Send"
        Me.ButtonSendprogram.UseVisualStyleBackColor = True
        '
        'ButtonStopprogram
        '
        Me.ButtonStopprogram.Location = New System.Drawing.Point(285, 18)
        Me.ButtonStopprogram.Name = "ButtonStopprogram"
        Me.ButtonStopprogram.Size = New System.Drawing.Size(70, 30)
        Me.ButtonStopprogram.TabIndex = 23
        Me.ButtonStopprogram.Text = "Stop"
        Me.ButtonStopprogram.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cobProgramCurr)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.cobProgramVolt)
        Me.GroupBox6.Controls.Add(Me.Pic1)
        Me.GroupBox6.Controls.Add(Me.ButtonView)
        Me.GroupBox6.Location = New System.Drawing.Point(604, 59)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(445, 358)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Display Setting Waveform"
        '
        'cobProgramCurr
        '
        Me.cobProgramCurr.FormattingEnabled = True
        Me.cobProgramCurr.Items.AddRange(New Object() {"1A/div", "0.5A/div", "0.1A/div", "50mA/div", "10mA/div"})
        Me.cobProgramCurr.Location = New System.Drawing.Point(249, 326)
        Me.cobProgramCurr.Name = "cobProgramCurr"
        Me.cobProgramCurr.Size = New System.Drawing.Size(83, 20)
        Me.cobProgramCurr.TabIndex = 37
        Me.cobProgramCurr.Text = "1A/div"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(27, 302)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 50)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Push the ""View&Load Data"" to check the data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Then you can ""Send"" it when the " & _
            "data right."
        Me.Label1.UseMnemonic = False
        '
        'cobProgramVolt
        '
        Me.cobProgramVolt.FormattingEnabled = True
        Me.cobProgramVolt.Items.AddRange(New Object() {"2V/div", "1V/div", "0.5V/div", "0.1V/div", "50mV/div", "10mV/div"})
        Me.cobProgramVolt.Location = New System.Drawing.Point(249, 300)
        Me.cobProgramVolt.Name = "cobProgramVolt"
        Me.cobProgramVolt.Size = New System.Drawing.Size(83, 20)
        Me.cobProgramVolt.TabIndex = 35
        Me.cobProgramVolt.Text = "2V/div"
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.Black
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1.Location = New System.Drawing.Point(36, 24)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(380, 270)
        Me.Pic1.TabIndex = 21
        Me.Pic1.TabStop = False
        '
        'ButtonView
        '
        Me.ButtonView.Location = New System.Drawing.Point(349, 305)
        Me.ButtonView.Name = "ButtonView"
        Me.ButtonView.Size = New System.Drawing.Size(74, 33)
        Me.ButtonView.TabIndex = 26
        Me.ButtonView.Text = "View &" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Load Data"
        Me.ButtonView.UseMnemonic = False
        Me.ButtonView.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ProDataGridView)
        Me.GroupBox5.Controls.Add(Me.ButtonSaveAs)
        Me.GroupBox5.Controls.Add(Me.ButtonLoad)
        Me.GroupBox5.Controls.Add(Me.LabStep)
        Me.GroupBox5.Controls.Add(Me.numStep)
        Me.GroupBox5.Location = New System.Drawing.Point(74, 63)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(460, 424)
        Me.GroupBox5.TabIndex = 41
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Program Setting"
        '
        'ProDataGridView
        '
        Me.ProDataGridView.AllowDrop = True
        Me.ProDataGridView.AllowUserToAddRows = False
        Me.ProDataGridView.AllowUserToDeleteRows = False
        Me.ProDataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ProDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Setup, Me.Time, Me.V, Me.I})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ProDataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.ProDataGridView.EnableHeadersVisualStyles = False
        Me.ProDataGridView.GridColor = System.Drawing.Color.Black
        Me.ProDataGridView.Location = New System.Drawing.Point(18, 60)
        Me.ProDataGridView.Name = "ProDataGridView"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("PMingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ProDataGridView.RowHeadersWidth = 20
        Me.ProDataGridView.RowTemplate.Height = 23
        Me.ProDataGridView.Size = New System.Drawing.Size(425, 294)
        Me.ProDataGridView.TabIndex = 20
        '
        'Setup
        '
        Me.Setup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Setup.HeaderText = "    Step"
        Me.Setup.Name = "Setup"
        Me.Setup.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Setup.Width = 55
        '
        'Time
        '
        Me.Time.HeaderText = "         On Time(s)"
        Me.Time.MaxInputLength = 8
        Me.Time.Name = "Time"
        Me.Time.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Time.Width = 110
        '
        'V
        '
        Me.V.HeaderText = "         Voltage(v)"
        Me.V.MaxInputLength = 6
        Me.V.Name = "V"
        Me.V.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.V.Width = 110
        '
        'I
        '
        Me.I.HeaderText = "         Current(A)"
        Me.I.MaxInputLength = 6
        Me.I.Name = "I"
        Me.I.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.I.Width = 110
        '
        'ButtonSaveAs
        '
        Me.ButtonSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSaveAs.Location = New System.Drawing.Point(313, 373)
        Me.ButtonSaveAs.Name = "ButtonSaveAs"
        Me.ButtonSaveAs.Size = New System.Drawing.Size(70, 30)
        Me.ButtonSaveAs.TabIndex = 29
        Me.ButtonSaveAs.Text = "Save As"
        Me.ButtonSaveAs.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Location = New System.Drawing.Point(66, 373)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(70, 30)
        Me.ButtonLoad.TabIndex = 28
        Me.ButtonLoad.Text = "Load"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'LabStep
        '
        Me.LabStep.AutoSize = True
        Me.LabStep.Location = New System.Drawing.Point(35, 28)
        Me.LabStep.Name = "LabStep"
        Me.LabStep.Size = New System.Drawing.Size(47, 12)
        Me.LabStep.TabIndex = 24
        Me.LabStep.Text = "Steps :"
        '
        'numStep
        '
        Me.numStep.Location = New System.Drawing.Point(86, 24)
        Me.numStep.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStep.Name = "numStep"
        Me.numStep.Size = New System.Drawing.Size(70, 21)
        Me.numStep.TabIndex = 25
        Me.numStep.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton4, Me.ToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1120, 39)
        Me.ToolStrip1.TabIndex = 18
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "Exit"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton4.Text = "Setting"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.Text = "Disconnect"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Timer3
        '
        '
        'Timer4
        '
        Me.Timer4.Interval = 300
        '
        'DVM_Timer
        '
        Me.DVM_Timer.Interval = 500
        '
        'Timer6
        '
        Me.Timer6.Interval = 500
        '
        'DVM_Timer2
        '
        Me.DVM_Timer2.Interval = 500
        '
        'PPH1503DForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(1120, 690)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.Name = "PPH1503DForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PPH-1503D"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBoxPulse.ResumeLayout(False)
        Me.GroupBoxPulse.PerformLayout()
        CType(Me.NumPulseAver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseintTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPulse2.ResumeLayout(False)
        Me.GroupBoxPulse2.PerformLayout()
        CType(Me.NumPulseAver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseLevel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseDelay2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPulseintTime2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxViewDVM.ResumeLayout(False)
        Me.GroupBoxViewDVM.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVandI.ResumeLayout(False)
        Me.GroupBoxVandI.PerformLayout()
        CType(Me.NumVIAver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownResistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOVP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumintRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxVandI2.ResumeLayout(False)
        Me.GroupBoxVandI2.PerformLayout()
        CType(Me.NumVIAver2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numOVP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumintRate2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPicture.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxViewDVM2.ResumeLayout(False)
        Me.GroupBoxViewDVM2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBoxViewVI.ResumeLayout(False)
        Me.GroupBoxViewVI.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumCurr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumVolt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxViewVI2.ResumeLayout(False)
        Me.GroupBoxViewVI2.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumCurr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumVolt2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ProDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
