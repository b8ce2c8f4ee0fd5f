Partial Class Show_Player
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
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btn_blackout As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Clock As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Tree_Cues As System.Windows.Forms.TreeView
    Friend WithEvents Display_Clock As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Group_Edit As System.Windows.Forms.GroupBox
    Friend WithEvents Cmd_Edit As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents lbl_SWmark As System.Windows.Forms.Label
    Friend WithEvents CMD_BPM As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblcross2 As System.Windows.Forms.Label
    Friend WithEvents lblcross1 As System.Windows.Forms.Label
    Friend WithEvents Grand_master_bar As System.Windows.Forms.TrackBar
    Friend WithEvents Cross_master_bar As System.Windows.Forms.TrackBar
    Friend WithEvents Tmr_Gui As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_save As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LoadtoA As System.Windows.Forms.Button
    Friend WithEvents LoadtoB As System.Windows.Forms.Button
    Friend WithEvents LoadtoC As System.Windows.Forms.Button
    Friend WithEvents LoadtoD As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cueid As System.Windows.Forms.NumericUpDown
    Friend WithEvents cueduration As System.Windows.Forms.TextBox
    Friend WithEvents cuedesc As System.Windows.Forms.TextBox
    Friend WithEvents cuefile As System.Windows.Forms.TextBox
    Friend WithEvents cmd_capA As System.Windows.Forms.Button
    Friend WithEvents cmd_capD As System.Windows.Forms.Button
    Friend WithEvents cmd_capC As System.Windows.Forms.Button
    Friend WithEvents cmd_capB As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Grand_master_bar = New System.Windows.Forms.TrackBar
        Me.Cross_master_bar = New System.Windows.Forms.TrackBar
        Me.btn_blackout = New System.Windows.Forms.CheckBox
        Me.lbl_SWmark = New System.Windows.Forms.Label
        Me.Lbl_Clock = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LoadtoA = New System.Windows.Forms.Button
        Me.LoadtoB = New System.Windows.Forms.Button
        Me.LoadtoC = New System.Windows.Forms.Button
        Me.LoadtoD = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Tree_Cues = New System.Windows.Forms.TreeView
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Display_Clock = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.Group_Edit = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmd_save = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.cuefile = New System.Windows.Forms.TextBox
        Me.cueduration = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cueid = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cuedesc = New System.Windows.Forms.TextBox
        Me.cmd_capA = New System.Windows.Forms.Button
        Me.cmd_capD = New System.Windows.Forms.Button
        Me.cmd_capC = New System.Windows.Forms.Button
        Me.cmd_capB = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Cmd_Edit = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.CMD_BPM = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblcross2 = New System.Windows.Forms.Label
        Me.lblcross1 = New System.Windows.Forms.Label
        Me.Tmr_Gui = New System.Windows.Forms.Timer(Me.components)
        Me.Button17 = New System.Windows.Forms.Button
        CType(Me.Grand_master_bar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Group_Edit.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.cueid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Items.AddRange(New Object() {"1 - 04:23 - Open", "2 - 02:55 - Something something", "3 - 99:99 - Red Scene", "50 - 23:21 - End Blackout"})
        Me.ListBox1.Location = New System.Drawing.Point(480, 304)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(144, 69)
        Me.ListBox1.TabIndex = 0
        '
        'Grand_master_bar
        '
        Me.Grand_master_bar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Grand_master_bar.LargeChange = 1
        Me.Grand_master_bar.Location = New System.Drawing.Point(208, 80)
        Me.Grand_master_bar.Maximum = 255
        Me.Grand_master_bar.Name = "Grand_master_bar"
        Me.Grand_master_bar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Grand_master_bar.Size = New System.Drawing.Size(42, 150)
        Me.Grand_master_bar.TabIndex = 142
        Me.Grand_master_bar.Tag = ""
        Me.Grand_master_bar.TickFrequency = 26
        Me.Grand_master_bar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.Grand_master_bar.Value = 255
        '
        'Cross_master_bar
        '
        Me.Cross_master_bar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cross_master_bar.LargeChange = 1
        Me.Cross_master_bar.Location = New System.Drawing.Point(208, 296)
        Me.Cross_master_bar.Maximum = 255
        Me.Cross_master_bar.Name = "Cross_master_bar"
        Me.Cross_master_bar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Cross_master_bar.Size = New System.Drawing.Size(42, 150)
        Me.Cross_master_bar.TabIndex = 143
        Me.Cross_master_bar.Tag = ""
        Me.Cross_master_bar.TickFrequency = 26
        Me.Cross_master_bar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.Cross_master_bar.Value = 255
        '
        'btn_blackout
        '
        Me.btn_blackout.Appearance = System.Windows.Forms.Appearance.Button
        Me.btn_blackout.Location = New System.Drawing.Point(192, 240)
        Me.btn_blackout.Name = "btn_blackout"
        Me.btn_blackout.Size = New System.Drawing.Size(80, 24)
        Me.btn_blackout.TabIndex = 144
        Me.btn_blackout.Text = "BLACKOUT"
        Me.btn_blackout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_SWmark
        '
        Me.lbl_SWmark.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SWmark.Location = New System.Drawing.Point(32, 24)
        Me.lbl_SWmark.Name = "lbl_SWmark"
        Me.lbl_SWmark.Size = New System.Drawing.Size(72, 16)
        Me.lbl_SWmark.TabIndex = 146
        Me.lbl_SWmark.Text = "00:00:00:000"
        '
        'Lbl_Clock
        '
        Me.Lbl_Clock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Clock.Location = New System.Drawing.Point(32, 0)
        Me.Lbl_Clock.Name = "Lbl_Clock"
        Me.Lbl_Clock.Size = New System.Drawing.Size(72, 16)
        Me.Lbl_Clock.TabIndex = 145
        Me.Lbl_Clock.Text = "00:00:00:000"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(552, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 148
        Me.Label1.Text = "00:00:00:000"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(552, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 147
        Me.Label2.Text = "00:00:00:000"
        '
        'LoadtoA
        '
        Me.LoadtoA.Location = New System.Drawing.Point(8, 16)
        Me.LoadtoA.Name = "LoadtoA"
        Me.LoadtoA.Size = New System.Drawing.Size(32, 24)
        Me.LoadtoA.TabIndex = 150
        Me.LoadtoA.Text = "A"
        '
        'LoadtoB
        '
        Me.LoadtoB.Location = New System.Drawing.Point(48, 16)
        Me.LoadtoB.Name = "LoadtoB"
        Me.LoadtoB.Size = New System.Drawing.Size(32, 24)
        Me.LoadtoB.TabIndex = 151
        Me.LoadtoB.Text = "B"
        '
        'LoadtoC
        '
        Me.LoadtoC.Location = New System.Drawing.Point(88, 16)
        Me.LoadtoC.Name = "LoadtoC"
        Me.LoadtoC.Size = New System.Drawing.Size(32, 24)
        Me.LoadtoC.TabIndex = 152
        Me.LoadtoC.Text = "C"
        '
        'LoadtoD
        '
        Me.LoadtoD.Location = New System.Drawing.Point(128, 16)
        Me.LoadtoD.Name = "LoadtoD"
        Me.LoadtoD.Size = New System.Drawing.Size(32, 24)
        Me.LoadtoD.TabIndex = 153
        Me.LoadtoD.Text = "D"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(512, 160)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(112, 24)
        Me.Button5.TabIndex = 154
        Me.Button5.Text = "Demo_add"
        '
        'Tree_Cues
        '
        Me.Tree_Cues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Tree_Cues.HideSelection = False
        Me.Tree_Cues.ImageIndex = -1
        Me.Tree_Cues.Location = New System.Drawing.Point(8, 64)
        Me.Tree_Cues.Name = "Tree_Cues"
        Me.Tree_Cues.SelectedImageIndex = -1
        Me.Tree_Cues.ShowRootLines = False
        Me.Tree_Cues.Size = New System.Drawing.Size(192, 336)
        Me.Tree_Cues.TabIndex = 156
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(42, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(24, 24)
        Me.Button6.TabIndex = 157
        Me.Button6.Text = "/\"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(66, 16)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.TabIndex = 158
        Me.Button7.Text = "\/"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(5, 16)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(37, 24)
        Me.Button8.TabIndex = 159
        Me.Button8.Text = "Sort"
        '
        'Display_Clock
        '
        Me.Display_Clock.Enabled = True
        Me.Display_Clock.Interval = 20
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "Clock:"
        '
        'Group_Edit
        '
        Me.Group_Edit.BackColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Group_Edit.Controls.Add(Me.GroupBox2)
        Me.Group_Edit.Controls.Add(Me.Label3)
        Me.Group_Edit.Controls.Add(Me.GroupBox4)
        Me.Group_Edit.Controls.Add(Me.GroupBox5)
        Me.Group_Edit.Enabled = False
        Me.Group_Edit.Location = New System.Drawing.Point(272, 0)
        Me.Group_Edit.Name = "Group_Edit"
        Me.Group_Edit.Size = New System.Drawing.Size(152, 360)
        Me.Group_Edit.TabIndex = 161
        Me.Group_Edit.TabStop = False
        Me.Group_Edit.Text = "Show Editor"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.cmd_save)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Adjust Cue List"
        '
        'cmd_save
        '
        Me.cmd_save.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmd_save.Location = New System.Drawing.Point(90, 16)
        Me.cmd_save.Name = "cmd_save"
        Me.cmd_save.Size = New System.Drawing.Size(40, 24)
        Me.cmd_save.TabIndex = 2
        Me.cmd_save.Text = "Save"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Enabled = False
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "OK"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button16)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(136, 48)
        Me.GroupBox4.TabIndex = 158
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cue:"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(80, 16)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(48, 24)
        Me.Button16.TabIndex = 154
        Me.Button16.Text = "Delete"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(40, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 24)
        Me.Button2.TabIndex = 160
        Me.Button2.Text = "Edit"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 24)
        Me.Button1.TabIndex = 159
        Me.Button1.Text = "Add"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button4)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.cuefile)
        Me.GroupBox5.Controls.Add(Me.cueduration)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.cueid)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.cuedesc)
        Me.GroupBox5.Controls.Add(Me.cmd_capA)
        Me.GroupBox5.Controls.Add(Me.cmd_capD)
        Me.GroupBox5.Controls.Add(Me.cmd_capC)
        Me.GroupBox5.Controls.Add(Me.cmd_capB)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(136, 224)
        Me.GroupBox5.TabIndex = 158
        Me.GroupBox5.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Location = New System.Drawing.Point(72, 192)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 24)
        Me.Button4.TabIndex = 174
        Me.Button4.Text = "Cancel"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Location = New System.Drawing.Point(16, 192)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 24)
        Me.Button3.TabIndex = 173
        Me.Button3.Text = "Save"
        '
        'cuefile
        '
        Me.cuefile.BackColor = System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cuefile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cuefile.Location = New System.Drawing.Point(8, 120)
        Me.cuefile.Name = "cuefile"
        Me.cuefile.ReadOnly = True
        Me.cuefile.Size = New System.Drawing.Size(120, 20)
        Me.cuefile.TabIndex = 172
        Me.cuefile.Text = "c1.txt"
        '
        'cueduration
        '
        Me.cueduration.Location = New System.Drawing.Point(88, 40)
        Me.cueduration.MaxLength = 12
        Me.cueduration.Name = "cueduration"
        Me.cueduration.Size = New System.Drawing.Size(40, 20)
        Me.cueduration.TabIndex = 171
        Me.cueduration.Text = "00:00"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 170
        Me.Label11.Text = "Duration(mm:ss):"
        '
        'cueid
        '
        Me.cueid.DecimalPlaces = 1
        Me.cueid.Location = New System.Drawing.Point(72, 16)
        Me.cueid.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.cueid.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cueid.Name = "cueid"
        Me.cueid.Size = New System.Drawing.Size(56, 20)
        Me.cueid.TabIndex = 169
        Me.cueid.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 168
        Me.Label10.Text = "Cue Num:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 166
        Me.Label8.Text = "Cue Desc:"
        '
        'cuedesc
        '
        Me.cuedesc.Location = New System.Drawing.Point(8, 80)
        Me.cuedesc.MaxLength = 50
        Me.cuedesc.Multiline = True
        Me.cuedesc.Name = "cuedesc"
        Me.cuedesc.Size = New System.Drawing.Size(120, 40)
        Me.cuedesc.TabIndex = 165
        Me.cuedesc.Text = ""
        '
        'cmd_capA
        '
        Me.cmd_capA.Location = New System.Drawing.Point(5, 160)
        Me.cmd_capA.Name = "cmd_capA"
        Me.cmd_capA.Size = New System.Drawing.Size(30, 24)
        Me.cmd_capA.TabIndex = 154
        Me.cmd_capA.Text = "A"
        '
        'cmd_capD
        '
        Me.cmd_capD.Location = New System.Drawing.Point(101, 160)
        Me.cmd_capD.Name = "cmd_capD"
        Me.cmd_capD.Size = New System.Drawing.Size(30, 24)
        Me.cmd_capD.TabIndex = 157
        Me.cmd_capD.Text = "D"
        '
        'cmd_capC
        '
        Me.cmd_capC.Location = New System.Drawing.Point(69, 160)
        Me.cmd_capC.Name = "cmd_capC"
        Me.cmd_capC.Size = New System.Drawing.Size(30, 24)
        Me.cmd_capC.TabIndex = 156
        Me.cmd_capC.Text = "C"
        '
        'cmd_capB
        '
        Me.cmd_capB.Location = New System.Drawing.Point(37, 160)
        Me.cmd_capB.Name = "cmd_capB"
        Me.cmd_capB.Size = New System.Drawing.Size(30, 24)
        Me.cmd_capB.TabIndex = 155
        Me.cmd_capB.Text = "B"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 16)
        Me.Label9.TabIndex = 164
        Me.Label9.Text = "Capture (auto-save):"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(496, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 48)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add Cue from:"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(5, 16)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(30, 24)
        Me.Button15.TabIndex = 154
        Me.Button15.Text = "A"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(101, 16)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 24)
        Me.Button12.TabIndex = 157
        Me.Button12.Text = "D"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(69, 16)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(30, 24)
        Me.Button13.TabIndex = 156
        Me.Button13.Text = "C"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(37, 16)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(30, 24)
        Me.Button14.TabIndex = 155
        Me.Button14.Text = "B"
        '
        'Cmd_Edit
        '
        Me.Cmd_Edit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmd_Edit.Location = New System.Drawing.Point(224, 0)
        Me.Cmd_Edit.Name = "Cmd_Edit"
        Me.Cmd_Edit.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_Edit.TabIndex = 162
        Me.Cmd_Edit.Text = "Edit >"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(0, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 163
        Me.Label5.Text = "SW:"
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.White
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Font = New System.Drawing.Font("Webdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button9.Location = New System.Drawing.Point(32, 32)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(16, 24)
        Me.Button9.TabIndex = 164
        Me.Button9.Text = "4"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Webdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button10.Location = New System.Drawing.Point(48, 32)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(16, 24)
        Me.Button10.TabIndex = 165
        Me.Button10.Text = ";"
        '
        'CMD_BPM
        '
        Me.CMD_BPM.Location = New System.Drawing.Point(512, 192)
        Me.CMD_BPM.Name = "CMD_BPM"
        Me.CMD_BPM.Size = New System.Drawing.Size(104, 24)
        Me.CMD_BPM.TabIndex = 166
        Me.CMD_BPM.Text = "BPM"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(456, 360)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(72, 24)
        Me.Button11.TabIndex = 167
        Me.Button11.Text = "Button11"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(208, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 16)
        Me.Label6.TabIndex = 168
        Me.Label6.Text = "Grand:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(208, 280)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 16)
        Me.Label7.TabIndex = 169
        Me.Label7.Text = "Cross:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LoadtoD)
        Me.GroupBox1.Controls.Add(Me.LoadtoC)
        Me.GroupBox1.Controls.Add(Me.LoadtoB)
        Me.GroupBox1.Controls.Add(Me.LoadtoA)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 400)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(169, 45)
        Me.GroupBox1.TabIndex = 170
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Load Selected To:"
        '
        'lblcross2
        '
        Me.lblcross2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcross2.Location = New System.Drawing.Point(256, 432)
        Me.lblcross2.Name = "lblcross2"
        Me.lblcross2.Size = New System.Drawing.Size(16, 16)
        Me.lblcross2.TabIndex = 172
        Me.lblcross2.Text = "B"
        '
        'lblcross1
        '
        Me.lblcross1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcross1.Location = New System.Drawing.Point(256, 296)
        Me.lblcross1.Name = "lblcross1"
        Me.lblcross1.Size = New System.Drawing.Size(16, 16)
        Me.lblcross1.TabIndex = 171
        Me.lblcross1.Text = "A"
        '
        'Tmr_Gui
        '
        Me.Tmr_Gui.Enabled = True
        Me.Tmr_Gui.Interval = 400
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(504, 224)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(112, 24)
        Me.Button17.TabIndex = 173
        Me.Button17.Text = "DEV LOAD playlist"
        '
        'Show_Player
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 453)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.lblcross2)
        Me.Controls.Add(Me.lblcross1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.CMD_BPM)
        Me.Controls.Add(Me.lbl_SWmark)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Cmd_Edit)
        Me.Controls.Add(Me.Group_Edit)
        Me.Controls.Add(Me.Lbl_Clock)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Tree_Cues)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_blackout)
        Me.Controls.Add(Me.Cross_master_bar)
        Me.Controls.Add(Me.Grand_master_bar)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "Show_Player"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Show_Player"
        CType(Me.Grand_master_bar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Group_Edit.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.cueid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
