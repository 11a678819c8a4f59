<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialCombo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NormalAlarmCombo = New System.Windows.Forms.ComboBox()
        Me.MmsiNumber = New System.Windows.Forms.TextBox()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.SetDefaultsButton = New System.Windows.Forms.Button()
        Me.UndoButton = New System.Windows.Forms.Button()
        Me.AlarmBoxCom = New System.IO.Ports.SerialPort(Me.components)
        Me.mainPanel = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EntryPanel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NormalVisualButton = New System.Windows.Forms.Button()
        Me.NormalRelayButton = New System.Windows.Forms.Button()
        Me.TestCombo = New System.Windows.Forms.GroupBox()
        Me.AutoCancelButton = New System.Windows.Forms.Button()
        Me.TestRelayButton = New System.Windows.Forms.Button()
        Me.TestVisualButton = New System.Windows.Forms.Button()
        Me.TestAudioButton = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Alarmvolumebar = New System.Windows.Forms.TrackBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SerialNumberLabel = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.searchingPanel = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PluginLabel = New System.Windows.Forms.Label()
        Me.startTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.mainPanel.SuspendLayout()
        Me.EntryPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TestCombo.SuspendLayout()
        CType(Me.Alarmvolumebar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.searchingPanel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 579)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(964, 22)
        Me.StatusStrip1.TabIndex = 202
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(135, 17)
        Me.ToolStripStatusLabel1.Text = " Alarm Firmware Version"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.White
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(120, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'SerialCombo
        '
        Me.SerialCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SerialCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialCombo.FormattingEnabled = True
        Me.SerialCombo.Items.AddRange(New Object() {"Other MOBs", "Other AIS SARTs", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>", "<Empty Slot>"})
        Me.SerialCombo.Location = New System.Drawing.Point(72, 17)
        Me.SerialCombo.Name = "SerialCombo"
        Me.SerialCombo.Size = New System.Drawing.Size(308, 45)
        Me.SerialCombo.TabIndex = 244
        Me.ToolTip1.SetToolTip(Me.SerialCombo, "Select which entry you wish to view or update")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Control
        Me.Label3.Location = New System.Drawing.Point(505, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 25)
        Me.Label3.TabIndex = 230
        Me.Label3.Text = "Visual" & Global.Microsoft.VisualBasic.ChrW(13)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Tick to Enable Visual Alarm when message detected")
        '
        'NormalAlarmCombo
        '
        Me.NormalAlarmCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NormalAlarmCombo.FormattingEnabled = True
        Me.NormalAlarmCombo.Items.AddRange(New Object() {"Disabled", "Sweep Up ", "Sweep Down", "Warble"})
        Me.NormalAlarmCombo.Location = New System.Drawing.Point(21, 53)
        Me.NormalAlarmCombo.Name = "NormalAlarmCombo"
        Me.NormalAlarmCombo.Size = New System.Drawing.Size(251, 50)
        Me.NormalAlarmCombo.TabIndex = 223
        Me.ToolTip1.SetToolTip(Me.NormalAlarmCombo, "Select type of audio alarm to sound  when a message is detected")
        '
        'MmsiNumber
        '
        Me.MmsiNumber.AcceptsReturn = True
        Me.MmsiNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MmsiNumber.Location = New System.Drawing.Point(703, 16)
        Me.MmsiNumber.MaxLength = 9
        Me.MmsiNumber.Name = "MmsiNumber"
        Me.MmsiNumber.Size = New System.Drawing.Size(246, 44)
        Me.MmsiNumber.TabIndex = 245
        Me.ToolTip1.SetToolTip(Me.MmsiNumber, "Enter the MMSI number of the device, Use X's to denote wild card digits")
        Me.MmsiNumber.WordWrap = False
        '
        'UpdateButton
        '
        Me.UpdateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UpdateButton.Enabled = False
        Me.UpdateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateButton.ForeColor = System.Drawing.Color.Blue
        Me.UpdateButton.Location = New System.Drawing.Point(26, 500)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(136, 63)
        Me.UpdateButton.TabIndex = 237
        Me.UpdateButton.Text = "Write"
        Me.ToolTip1.SetToolTip(Me.UpdateButton, "Press to update the Alarm Box with these settings")
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'SetDefaultsButton
        '
        Me.SetDefaultsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SetDefaultsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetDefaultsButton.ForeColor = System.Drawing.Color.Blue
        Me.SetDefaultsButton.Location = New System.Drawing.Point(469, 500)
        Me.SetDefaultsButton.Name = "SetDefaultsButton"
        Me.SetDefaultsButton.Size = New System.Drawing.Size(136, 65)
        Me.SetDefaultsButton.TabIndex = 238
        Me.SetDefaultsButton.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.SetDefaultsButton, "Press to set all values to factory defaults values")
        Me.SetDefaultsButton.UseVisualStyleBackColor = False
        '
        'UndoButton
        '
        Me.UndoButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UndoButton.Enabled = False
        Me.UndoButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UndoButton.ForeColor = System.Drawing.Color.Blue
        Me.UndoButton.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.UndoButton.Location = New System.Drawing.Point(244, 500)
        Me.UndoButton.Name = "UndoButton"
        Me.UndoButton.Size = New System.Drawing.Size(136, 64)
        Me.UndoButton.TabIndex = 240
        Me.UndoButton.Text = "Undo"
        Me.ToolTip1.SetToolTip(Me.UndoButton, "Press to undo all changes since the last update")
        Me.UndoButton.UseVisualStyleBackColor = False
        '
        'AlarmBoxCom
        '
        Me.AlarmBoxCom.BaudRate = 38400
        '
        'mainPanel
        '
        Me.mainPanel.Controls.Add(Me.Label2)
        Me.mainPanel.Controls.Add(Me.MmsiNumber)
        Me.mainPanel.Controls.Add(Me.SerialCombo)
        Me.mainPanel.Controls.Add(Me.EntryPanel)
        Me.mainPanel.Controls.Add(Me.SerialNumberLabel)
        Me.mainPanel.Controls.Add(Me.UndoButton)
        Me.mainPanel.Controls.Add(Me.Label16)
        Me.mainPanel.Controls.Add(Me.SetDefaultsButton)
        Me.mainPanel.Controls.Add(Me.UpdateButton)
        Me.mainPanel.Enabled = False
        Me.mainPanel.Location = New System.Drawing.Point(0, 1)
        Me.mainPanel.Name = "mainPanel"
        Me.mainPanel.Size = New System.Drawing.Size(980, 570)
        Me.mainPanel.TabIndex = 203
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(506, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 29)
        Me.Label2.TabIndex = 246
        Me.Label2.Text = "MMSI Number:"
        '
        'EntryPanel
        '
        Me.EntryPanel.Controls.Add(Me.PictureBox1)
        Me.EntryPanel.Controls.Add(Me.Label5)
        Me.EntryPanel.Controls.Add(Me.NormalVisualButton)
        Me.EntryPanel.Controls.Add(Me.NormalRelayButton)
        Me.EntryPanel.Controls.Add(Me.TestCombo)
        Me.EntryPanel.Controls.Add(Me.Label3)
        Me.EntryPanel.Controls.Add(Me.Label1)
        Me.EntryPanel.Controls.Add(Me.NormalAlarmCombo)
        Me.EntryPanel.Controls.Add(Me.Alarmvolumebar)
        Me.EntryPanel.Controls.Add(Me.Label7)
        Me.EntryPanel.Location = New System.Drawing.Point(72, 89)
        Me.EntryPanel.Name = "EntryPanel"
        Me.EntryPanel.Size = New System.Drawing.Size(877, 395)
        Me.EntryPanel.TabIndex = 242
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(631, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(223, 152)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 251
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.Control
        Me.Label5.Location = New System.Drawing.Point(360, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 25)
        Me.Label5.TabIndex = 253
        Me.Label5.Text = "Relay"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NormalVisualButton
        '
        Me.NormalVisualButton.BackColor = System.Drawing.Color.Gray
        Me.NormalVisualButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NormalVisualButton.ForeColor = System.Drawing.Color.Black
        Me.NormalVisualButton.Location = New System.Drawing.Point(501, 55)
        Me.NormalVisualButton.Name = "NormalVisualButton"
        Me.NormalVisualButton.Size = New System.Drawing.Size(75, 57)
        Me.NormalVisualButton.TabIndex = 252
        Me.NormalVisualButton.UseVisualStyleBackColor = False
        '
        'NormalRelayButton
        '
        Me.NormalRelayButton.BackColor = System.Drawing.Color.Gray
        Me.NormalRelayButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NormalRelayButton.ForeColor = System.Drawing.Color.Black
        Me.NormalRelayButton.Location = New System.Drawing.Point(352, 55)
        Me.NormalRelayButton.Name = "NormalRelayButton"
        Me.NormalRelayButton.Size = New System.Drawing.Size(75, 57)
        Me.NormalRelayButton.TabIndex = 251
        Me.NormalRelayButton.UseVisualStyleBackColor = False
        '
        'TestCombo
        '
        Me.TestCombo.Controls.Add(Me.AutoCancelButton)
        Me.TestCombo.Controls.Add(Me.TestRelayButton)
        Me.TestCombo.Controls.Add(Me.TestVisualButton)
        Me.TestCombo.Controls.Add(Me.TestAudioButton)
        Me.TestCombo.Controls.Add(Me.Label8)
        Me.TestCombo.Controls.Add(Me.Label9)
        Me.TestCombo.Controls.Add(Me.Label4)
        Me.TestCombo.Controls.Add(Me.Label6)
        Me.TestCombo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestCombo.ForeColor = System.Drawing.Color.White
        Me.TestCombo.Location = New System.Drawing.Point(21, 185)
        Me.TestCombo.Name = "TestCombo"
        Me.TestCombo.Size = New System.Drawing.Size(598, 159)
        Me.TestCombo.TabIndex = 231
        Me.TestCombo.TabStop = False
        Me.TestCombo.Text = "AIS SART and MOB Test Mode Detection"
        '
        'AutoCancelButton
        '
        Me.AutoCancelButton.BackColor = System.Drawing.Color.Gray
        Me.AutoCancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoCancelButton.ForeColor = System.Drawing.Color.Black
        Me.AutoCancelButton.Location = New System.Drawing.Point(480, 76)
        Me.AutoCancelButton.Name = "AutoCancelButton"
        Me.AutoCancelButton.Size = New System.Drawing.Size(75, 57)
        Me.AutoCancelButton.TabIndex = 253
        Me.AutoCancelButton.UseVisualStyleBackColor = False
        '
        'TestRelayButton
        '
        Me.TestRelayButton.BackColor = System.Drawing.Color.Gray
        Me.TestRelayButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestRelayButton.ForeColor = System.Drawing.Color.Black
        Me.TestRelayButton.Location = New System.Drawing.Point(331, 76)
        Me.TestRelayButton.Name = "TestRelayButton"
        Me.TestRelayButton.Size = New System.Drawing.Size(75, 57)
        Me.TestRelayButton.TabIndex = 252
        Me.TestRelayButton.UseVisualStyleBackColor = False
        '
        'TestVisualButton
        '
        Me.TestVisualButton.BackColor = System.Drawing.Color.Gray
        Me.TestVisualButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestVisualButton.ForeColor = System.Drawing.Color.Black
        Me.TestVisualButton.Location = New System.Drawing.Point(176, 76)
        Me.TestVisualButton.Name = "TestVisualButton"
        Me.TestVisualButton.Size = New System.Drawing.Size(75, 57)
        Me.TestVisualButton.TabIndex = 251
        Me.TestVisualButton.UseVisualStyleBackColor = False
        '
        'TestAudioButton
        '
        Me.TestAudioButton.BackColor = System.Drawing.Color.Gray
        Me.TestAudioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestAudioButton.ForeColor = System.Drawing.Color.Black
        Me.TestAudioButton.Location = New System.Drawing.Point(17, 76)
        Me.TestAudioButton.Name = "TestAudioButton"
        Me.TestAudioButton.Size = New System.Drawing.Size(75, 57)
        Me.TestAudioButton.TabIndex = 250
        Me.TestAudioButton.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.Control
        Me.Label8.Location = New System.Drawing.Point(485, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(69, 48)
        Me.Label8.TabIndex = 238
        Me.Label8.Text = "Auto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cancel"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Control
        Me.Label9.Location = New System.Drawing.Point(339, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 24)
        Me.Label9.TabIndex = 235
        Me.Label9.Text = "Relay "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.Control
        Me.Label4.Location = New System.Drawing.Point(184, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 24)
        Me.Label4.TabIndex = 234
        Me.Label4.Text = "Visual"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(27, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 24)
        Me.Label6.TabIndex = 231
        Me.Label6.Text = "Audio"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Control
        Me.Label1.Location = New System.Drawing.Point(16, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 25)
        Me.Label1.TabIndex = 227
        Me.Label1.Text = "Audio Alarm"
        '
        'Alarmvolumebar
        '
        Me.Alarmvolumebar.Location = New System.Drawing.Point(690, 299)
        Me.Alarmvolumebar.Maximum = 15
        Me.Alarmvolumebar.Name = "Alarmvolumebar"
        Me.Alarmvolumebar.Size = New System.Drawing.Size(177, 45)
        Me.Alarmvolumebar.TabIndex = 235
        Me.Alarmvolumebar.Value = 5
        Me.Alarmvolumebar.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Control
        Me.Label7.Location = New System.Drawing.Point(685, 243)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(169, 29)
        Me.Label7.TabIndex = 236
        Me.Label7.Text = "Alarm Volume "
        '
        'SerialNumberLabel
        '
        Me.SerialNumberLabel.AutoSize = True
        Me.SerialNumberLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SerialNumberLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialNumberLabel.Location = New System.Drawing.Point(1135, 621)
        Me.SerialNumberLabel.Name = "SerialNumberLabel"
        Me.SerialNumberLabel.Size = New System.Drawing.Size(91, 16)
        Me.SerialNumberLabel.TabIndex = 241
        Me.SerialNumberLabel.Text = "SerialNumber"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(7, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(66, 29)
        Me.Label16.TabIndex = 239
        Me.Label16.Text = "Slot:"
        '
        'searchingPanel
        '
        Me.searchingPanel.Controls.Add(Me.PictureBox2)
        Me.searchingPanel.Controls.Add(Me.PluginLabel)
        Me.searchingPanel.Location = New System.Drawing.Point(0, 1)
        Me.searchingPanel.Name = "searchingPanel"
        Me.searchingPanel.Size = New System.Drawing.Size(980, 574)
        Me.searchingPanel.TabIndex = 204
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(1086, 651)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(182, 109)
        Me.PictureBox2.TabIndex = 250
        Me.PictureBox2.TabStop = False
        '
        'PluginLabel
        '
        Me.PluginLabel.AutoSize = True
        Me.PluginLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 32.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PluginLabel.ForeColor = System.Drawing.SystemColors.Control
        Me.PluginLabel.Location = New System.Drawing.Point(260, 208)
        Me.PluginLabel.Name = "PluginLabel"
        Me.PluginLabel.Size = New System.Drawing.Size(456, 153)
        Me.PluginLabel.TabIndex = 12
        Me.PluginLabel.Text = "Please plug your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "AIS Alarm box into " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a USB port on your PC"
        Me.PluginLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'startTimer
        '
        Me.startTimer.Interval = 500
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(694, 502)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(255, 63)
        Me.Button1.TabIndex = 250
        Me.Button1.Text = "Quit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(71, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(964, 601)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mainPanel)
        Me.Controls.Add(Me.searchingPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(980, 640)
        Me.MinimumSize = New System.Drawing.Size(980, 640)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Alarm Box"
        Me.Text = "AIS Alarm Box"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.mainPanel.ResumeLayout(False)
        Me.mainPanel.PerformLayout()
        Me.EntryPanel.ResumeLayout(False)
        Me.EntryPanel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TestCombo.ResumeLayout(False)
        Me.TestCombo.PerformLayout()
        CType(Me.Alarmvolumebar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.searchingPanel.ResumeLayout(False)
        Me.searchingPanel.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents AlarmBoxCom As System.IO.Ports.SerialPort
    Friend WithEvents mainPanel As System.Windows.Forms.Panel
    Friend WithEvents SerialCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EntryPanel As System.Windows.Forms.Panel
    Friend WithEvents TestCombo As System.Windows.Forms.GroupBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NormalAlarmCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SerialNumberLabel As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Alarmvolumebar As System.Windows.Forms.TrackBar
    Friend WithEvents searchingPanel As System.Windows.Forms.Panel
    Friend WithEvents startTimer As System.Windows.Forms.Timer
    Private WithEvents PluginLabel As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents MmsiNumber As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents NormalVisualButton As System.Windows.Forms.Button
    Friend WithEvents NormalRelayButton As System.Windows.Forms.Button
    Friend WithEvents AutoCancelButton As System.Windows.Forms.Button
    Friend WithEvents TestRelayButton As System.Windows.Forms.Button
    Friend WithEvents TestVisualButton As System.Windows.Forms.Button
    Friend WithEvents TestAudioButton As System.Windows.Forms.Button
    Private WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UndoButton As System.Windows.Forms.Button
    Friend WithEvents SetDefaultsButton As System.Windows.Forms.Button
    Friend WithEvents UpdateButton As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
