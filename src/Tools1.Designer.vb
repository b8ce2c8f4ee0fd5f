Partial Class Tools1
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Tmr_Effect1 As System.Windows.Forms.Timer
    Friend WithEvents cmd_ef1_start As System.Windows.Forms.Button
    Friend WithEvents cmd_ef1_stop As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents effect1_option4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents effect1_option3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents effect1_option2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents effect1_option1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Cmd_copy_scene As System.Windows.Forms.Button
    Friend WithEvents Cmd_Blank_Scene As System.Windows.Forms.Button
    Friend WithEvents Btn_CLI As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Tabs_1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mem_rapid As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents lbl_mem7 As System.Windows.Forms.Label
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Load_mem7_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem6 As System.Windows.Forms.Label
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Load_mem6_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem5 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Load_mem5_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem4 As System.Windows.Forms.Label
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Load_mem4_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem3 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Load_mem3_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem2 As System.Windows.Forms.Label
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Load_mem2_X As System.Windows.Forms.Button
    Friend WithEvents lbl_mem1 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Load_mem1_X As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents mem_location As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tmr_randcue As System.Windows.Forms.Timer
    Friend WithEvents flashlevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.effect1_option4 = New System.Windows.Forms.NumericUpDown
        Me.effect1_option3 = New System.Windows.Forms.NumericUpDown
        Me.effect1_option2 = New System.Windows.Forms.NumericUpDown
        Me.effect1_option1 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmd_ef1_stop = New System.Windows.Forms.Button
        Me.cmd_ef1_start = New System.Windows.Forms.Button
        Me.Tmr_Effect1 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Cmd_copy_scene = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Cmd_Blank_Scene = New System.Windows.Forms.Button
        Me.Btn_CLI = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Tabs_1 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.mem_rapid = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.lbl_mem7 = New System.Windows.Forms.Label
        Me.Button25 = New System.Windows.Forms.Button
        Me.Load_mem7_X = New System.Windows.Forms.Button
        Me.lbl_mem6 = New System.Windows.Forms.Label
        Me.Button23 = New System.Windows.Forms.Button
        Me.Load_mem6_X = New System.Windows.Forms.Button
        Me.lbl_mem5 = New System.Windows.Forms.Label
        Me.Button21 = New System.Windows.Forms.Button
        Me.Load_mem5_X = New System.Windows.Forms.Button
        Me.lbl_mem4 = New System.Windows.Forms.Label
        Me.Button19 = New System.Windows.Forms.Button
        Me.Load_mem4_X = New System.Windows.Forms.Button
        Me.lbl_mem3 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Load_mem3_X = New System.Windows.Forms.Button
        Me.lbl_mem2 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Load_mem2_X = New System.Windows.Forms.Button
        Me.lbl_mem1 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Load_mem1_X = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.mem_location = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.tmr_randcue = New System.Windows.Forms.Timer(Me.components)
        Me.flashlevel = New System.Windows.Forms.NumericUpDown
        Me.lbl2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.effect1_option4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.effect1_option3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.effect1_option2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.effect1_option1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Tabs_1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mem_rapid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.mem_location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flashlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Symbol", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label1.Location = New System.Drawing.Point(168, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "p"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.effect1_option4)
        Me.GroupBox1.Controls.Add(Me.effect1_option3)
        Me.GroupBox1.Controls.Add(Me.effect1_option2)
        Me.GroupBox1.Controls.Add(Me.effect1_option1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmd_ef1_stop)
        Me.GroupBox1.Controls.Add(Me.cmd_ef1_start)
        Me.GroupBox1.Location = New System.Drawing.Point(192, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 128)
        Me.GroupBox1.TabIndex = 106
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Effect1"
        '
        'effect1_option4
        '
        Me.effect1_option4.Location = New System.Drawing.Point(96, 72)
        Me.effect1_option4.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.effect1_option4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.effect1_option4.Name = "effect1_option4"
        Me.effect1_option4.Size = New System.Drawing.Size(48, 20)
        Me.effect1_option4.TabIndex = 9
        Me.effect1_option4.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'effect1_option3
        '
        Me.effect1_option3.Location = New System.Drawing.Point(96, 48)
        Me.effect1_option3.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.effect1_option3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.effect1_option3.Name = "effect1_option3"
        Me.effect1_option3.Size = New System.Drawing.Size(48, 20)
        Me.effect1_option3.TabIndex = 8
        Me.effect1_option3.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'effect1_option2
        '
        Me.effect1_option2.Location = New System.Drawing.Point(40, 72)
        Me.effect1_option2.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.effect1_option2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.effect1_option2.Name = "effect1_option2"
        Me.effect1_option2.Size = New System.Drawing.Size(48, 20)
        Me.effect1_option2.TabIndex = 7
        Me.effect1_option2.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'effect1_option1
        '
        Me.effect1_option1.Location = New System.Drawing.Point(40, 48)
        Me.effect1_option1.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.effect1_option1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.effect1_option1.Name = "effect1_option1"
        Me.effect1_option1.Size = New System.Drawing.Size(48, 20)
        Me.effect1_option1.TabIndex = 6
        Me.effect1_option1.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(48, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 24)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "more paramaters coming soon.  currently writes x,y cords to dmx 4,5, 20,21"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(192, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "(1- 100+) [fast>slow]"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(136, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 20)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "100"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(96, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Speed:"
        '
        'cmd_ef1_stop
        '
        Me.cmd_ef1_stop.Location = New System.Drawing.Point(48, 16)
        Me.cmd_ef1_stop.Name = "cmd_ef1_stop"
        Me.cmd_ef1_stop.Size = New System.Drawing.Size(40, 24)
        Me.cmd_ef1_stop.TabIndex = 1
        Me.cmd_ef1_stop.Text = "Stop"
        '
        'cmd_ef1_start
        '
        Me.cmd_ef1_start.Location = New System.Drawing.Point(8, 16)
        Me.cmd_ef1_start.Name = "cmd_ef1_start"
        Me.cmd_ef1_start.Size = New System.Drawing.Size(40, 24)
        Me.cmd_ef1_start.TabIndex = 0
        Me.cmd_ef1_start.Text = "Start"
        '
        'ListBox1
        '
        Me.ListBox1.Items.AddRange(New Object() {"Scene A", "Scene B", "Scene C", "Scene D"})
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(48, 56)
        Me.ListBox1.TabIndex = 107
        '
        'Cmd_copy_scene
        '
        Me.Cmd_copy_scene.ForeColor = System.Drawing.Color.DarkRed
        Me.Cmd_copy_scene.Location = New System.Drawing.Point(60, 8)
        Me.Cmd_copy_scene.Name = "Cmd_copy_scene"
        Me.Cmd_copy_scene.Size = New System.Drawing.Size(64, 32)
        Me.Cmd_copy_scene.TabIndex = 108
        Me.Cmd_copy_scene.Text = "> Copy >"
        '
        'ListBox2
        '
        Me.ListBox2.Items.AddRange(New Object() {"Scene A", "Scene B", "Scene C", "Scene D"})
        Me.ListBox2.Location = New System.Drawing.Point(128, 8)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(48, 56)
        Me.ListBox2.TabIndex = 109
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Cmd_copy_scene)
        Me.GroupBox2.Controls.Add(Me.ListBox2)
        Me.GroupBox2.Controls.Add(Me.ListBox1)
        Me.GroupBox2.Controls.Add(Me.Cmd_Blank_Scene)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 72)
        Me.GroupBox2.TabIndex = 110
        Me.GroupBox2.TabStop = False
        '
        'Cmd_Blank_Scene
        '
        Me.Cmd_Blank_Scene.ForeColor = System.Drawing.Color.DarkRed
        Me.Cmd_Blank_Scene.Location = New System.Drawing.Point(60, 48)
        Me.Cmd_Blank_Scene.Name = "Cmd_Blank_Scene"
        Me.Cmd_Blank_Scene.Size = New System.Drawing.Size(64, 17)
        Me.Cmd_Blank_Scene.TabIndex = 110
        Me.Cmd_Blank_Scene.Text = "Blank >"
        '
        'Btn_CLI
        '
        Me.Btn_CLI.Location = New System.Drawing.Point(0, 72)
        Me.Btn_CLI.Name = "Btn_CLI"
        Me.Btn_CLI.Size = New System.Drawing.Size(64, 24)
        Me.Btn_CLI.TabIndex = 111
        Me.Btn_CLI.Text = "Show CLI"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(64, 72)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(64, 24)
        Me.Button3.TabIndex = 112
        Me.Button3.Text = "DMX Test"
        '
        'Tabs_1
        '
        Me.Tabs_1.Controls.Add(Me.TabPage4)
        Me.Tabs_1.Location = New System.Drawing.Point(0, 128)
        Me.Tabs_1.Name = "Tabs_1"
        Me.Tabs_1.SelectedIndex = 0
        Me.Tabs_1.Size = New System.Drawing.Size(208, 264)
        Me.Tabs_1.TabIndex = 113
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.mem_rapid)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.VScrollBar1)
        Me.TabPage4.Controls.Add(Me.lbl_mem7)
        Me.TabPage4.Controls.Add(Me.Button25)
        Me.TabPage4.Controls.Add(Me.Load_mem7_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem6)
        Me.TabPage4.Controls.Add(Me.Button23)
        Me.TabPage4.Controls.Add(Me.Load_mem6_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem5)
        Me.TabPage4.Controls.Add(Me.Button21)
        Me.TabPage4.Controls.Add(Me.Load_mem5_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem4)
        Me.TabPage4.Controls.Add(Me.Button19)
        Me.TabPage4.Controls.Add(Me.Load_mem4_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem3)
        Me.TabPage4.Controls.Add(Me.Button17)
        Me.TabPage4.Controls.Add(Me.Load_mem3_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem2)
        Me.TabPage4.Controls.Add(Me.Button15)
        Me.TabPage4.Controls.Add(Me.Load_mem2_X)
        Me.TabPage4.Controls.Add(Me.lbl_mem1)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Controls.Add(Me.Load_mem1_X)
        Me.TabPage4.Controls.Add(Me.Panel1)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(200, 238)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Mem"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox3.Location = New System.Drawing.Point(104, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(88, 80)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(8, 48)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(16, 24)
        Me.Button16.TabIndex = 37
        Me.Button16.Text = "?"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(24, 48)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(56, 24)
        Me.Button9.TabIndex = 35
        Me.Button9.Text = "Random"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Delay (ms):"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(8, 24)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {9000, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(64, 20)
        Me.NumericUpDown1.TabIndex = 36
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(112, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Rapid Load:"
        '
        'mem_rapid
        '
        Me.mem_rapid.Location = New System.Drawing.Point(144, 80)
        Me.mem_rapid.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.mem_rapid.Name = "mem_rapid"
        Me.mem_rapid.Size = New System.Drawing.Size(40, 20)
        Me.mem_rapid.TabIndex = 33
        Me.mem_rapid.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(96, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "(BETA)"
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(80, 64)
        Me.VScrollBar1.Maximum = 103
        Me.VScrollBar1.Minimum = 1
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(16, 168)
        Me.VScrollBar1.TabIndex = 31
        Me.VScrollBar1.Value = 1
        '
        'lbl_mem7
        '
        Me.lbl_mem7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem7.Location = New System.Drawing.Point(0, 208)
        Me.lbl_mem7.Name = "lbl_mem7"
        Me.lbl_mem7.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem7.TabIndex = 30
        Me.lbl_mem7.Text = "7"
        Me.lbl_mem7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button25
        '
        Me.Button25.Enabled = False
        Me.Button25.Location = New System.Drawing.Point(56, 208)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(24, 24)
        Me.Button25.TabIndex = 29
        Me.Button25.Text = "B"
        '
        'Load_mem7_X
        '
        Me.Load_mem7_X.Location = New System.Drawing.Point(32, 208)
        Me.Load_mem7_X.Name = "Load_mem7_X"
        Me.Load_mem7_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem7_X.TabIndex = 28
        Me.Load_mem7_X.Text = "A"
        '
        'lbl_mem6
        '
        Me.lbl_mem6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem6.Location = New System.Drawing.Point(0, 184)
        Me.lbl_mem6.Name = "lbl_mem6"
        Me.lbl_mem6.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem6.TabIndex = 27
        Me.lbl_mem6.Text = "6"
        Me.lbl_mem6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button23
        '
        Me.Button23.Enabled = False
        Me.Button23.Location = New System.Drawing.Point(56, 184)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(24, 24)
        Me.Button23.TabIndex = 26
        Me.Button23.Text = "B"
        '
        'Load_mem6_X
        '
        Me.Load_mem6_X.Location = New System.Drawing.Point(32, 184)
        Me.Load_mem6_X.Name = "Load_mem6_X"
        Me.Load_mem6_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem6_X.TabIndex = 25
        Me.Load_mem6_X.Text = "A"
        '
        'lbl_mem5
        '
        Me.lbl_mem5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem5.Location = New System.Drawing.Point(0, 160)
        Me.lbl_mem5.Name = "lbl_mem5"
        Me.lbl_mem5.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem5.TabIndex = 24
        Me.lbl_mem5.Text = "5"
        Me.lbl_mem5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button21
        '
        Me.Button21.Enabled = False
        Me.Button21.Location = New System.Drawing.Point(56, 160)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(24, 24)
        Me.Button21.TabIndex = 23
        Me.Button21.Text = "B"
        '
        'Load_mem5_X
        '
        Me.Load_mem5_X.Location = New System.Drawing.Point(32, 160)
        Me.Load_mem5_X.Name = "Load_mem5_X"
        Me.Load_mem5_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem5_X.TabIndex = 22
        Me.Load_mem5_X.Text = "A"
        '
        'lbl_mem4
        '
        Me.lbl_mem4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem4.Location = New System.Drawing.Point(0, 136)
        Me.lbl_mem4.Name = "lbl_mem4"
        Me.lbl_mem4.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem4.TabIndex = 21
        Me.lbl_mem4.Text = "4"
        Me.lbl_mem4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button19
        '
        Me.Button19.Enabled = False
        Me.Button19.Location = New System.Drawing.Point(56, 136)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(24, 24)
        Me.Button19.TabIndex = 20
        Me.Button19.Text = "B"
        '
        'Load_mem4_X
        '
        Me.Load_mem4_X.Location = New System.Drawing.Point(32, 136)
        Me.Load_mem4_X.Name = "Load_mem4_X"
        Me.Load_mem4_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem4_X.TabIndex = 19
        Me.Load_mem4_X.Text = "A"
        '
        'lbl_mem3
        '
        Me.lbl_mem3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem3.Location = New System.Drawing.Point(0, 112)
        Me.lbl_mem3.Name = "lbl_mem3"
        Me.lbl_mem3.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem3.TabIndex = 18
        Me.lbl_mem3.Text = "3"
        Me.lbl_mem3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button17
        '
        Me.Button17.Enabled = False
        Me.Button17.Location = New System.Drawing.Point(56, 112)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(24, 24)
        Me.Button17.TabIndex = 17
        Me.Button17.Text = "B"
        '
        'Load_mem3_X
        '
        Me.Load_mem3_X.Location = New System.Drawing.Point(32, 112)
        Me.Load_mem3_X.Name = "Load_mem3_X"
        Me.Load_mem3_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem3_X.TabIndex = 16
        Me.Load_mem3_X.Text = "A"
        '
        'lbl_mem2
        '
        Me.lbl_mem2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem2.Location = New System.Drawing.Point(0, 88)
        Me.lbl_mem2.Name = "lbl_mem2"
        Me.lbl_mem2.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem2.TabIndex = 15
        Me.lbl_mem2.Text = "2"
        Me.lbl_mem2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button15
        '
        Me.Button15.Enabled = False
        Me.Button15.Location = New System.Drawing.Point(56, 88)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 14
        Me.Button15.Text = "B"
        '
        'Load_mem2_X
        '
        Me.Load_mem2_X.Location = New System.Drawing.Point(32, 88)
        Me.Load_mem2_X.Name = "Load_mem2_X"
        Me.Load_mem2_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem2_X.TabIndex = 13
        Me.Load_mem2_X.Text = "A"
        '
        'lbl_mem1
        '
        Me.lbl_mem1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_mem1.Location = New System.Drawing.Point(0, 64)
        Me.lbl_mem1.Name = "lbl_mem1"
        Me.lbl_mem1.Size = New System.Drawing.Size(32, 24)
        Me.lbl_mem1.TabIndex = 8
        Me.lbl_mem1.Text = "1"
        Me.lbl_mem1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(56, 64)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "B"
        '
        'Load_mem1_X
        '
        Me.Load_mem1_X.Location = New System.Drawing.Point(32, 64)
        Me.Load_mem1_X.Name = "Load_mem1_X"
        Me.Load_mem1_X.Size = New System.Drawing.Size(24, 24)
        Me.Load_mem1_X.TabIndex = 6
        Me.Load_mem1_X.Text = "A"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button14)
        Me.Panel1.Controls.Add(Me.Button13)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.mem_location)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(192, 48)
        Me.Panel1.TabIndex = 5
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.LightGreen
        Me.Button14.Enabled = False
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button14.Location = New System.Drawing.Point(144, 24)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(48, 24)
        Me.Button14.TabIndex = 11
        Me.Button14.Text = "Status"
        '
        'Button13
        '
        Me.Button13.Enabled = False
        Me.Button13.Location = New System.Drawing.Point(144, 0)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(48, 24)
        Me.Button13.TabIndex = 10
        Me.Button13.Text = "Clear"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(0, 24)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(48, 24)
        Me.Button12.TabIndex = 9
        Me.Button12.Text = "Get B"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(0, 0)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(48, 24)
        Me.Button11.TabIndex = 8
        Me.Button11.Text = "Get A"
        '
        'mem_location
        '
        Me.mem_location.Location = New System.Drawing.Point(80, 24)
        Me.mem_location.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.mem_location.Name = "mem_location"
        Me.mem_location.Size = New System.Drawing.Size(40, 20)
        Me.mem_location.TabIndex = 7
        Me.mem_location.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(72, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Store In"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Set Scene:"
        '
        'tmr_randcue
        '
        Me.tmr_randcue.Interval = 1000
        '
        'flashlevel
        '
        Me.flashlevel.Location = New System.Drawing.Point(96, 104)
        Me.flashlevel.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.flashlevel.Name = "flashlevel"
        Me.flashlevel.Size = New System.Drawing.Size(40, 20)
        Me.flashlevel.TabIndex = 119
        Me.flashlevel.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(0, 104)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(196, 16)
        Me.lbl2.TabIndex = 118
        Me.lbl2.Text = "Flash Level 0-255:              (0=disable)"
        '
        'Tools1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(186, 122)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.flashlevel)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.Tabs_1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Btn_CLI)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tools1"
        Me.Text = "Tools1"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.effect1_option4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.effect1_option3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.effect1_option2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.effect1_option1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Tabs_1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mem_rapid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.mem_location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flashlevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
