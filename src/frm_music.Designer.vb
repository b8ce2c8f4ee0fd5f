Partial Class frm_music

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

    Friend WithEvents txt_winamp_path As System.Windows.Forms.TextBox
    Friend WithEvents Cmd_open1 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Play1 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Pause1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Timer5 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents wa1_status As System.Windows.Forms.Label
    Friend WithEvents wa1_track As System.Windows.Forms.Label
    Friend WithEvents wa1_trackcount As System.Windows.Forms.Label
    Friend WithEvents wa1_tracktime As System.Windows.Forms.Label
    Friend WithEvents btn_path As System.Windows.Forms.Button
    Friend WithEvents Cmd_find1 As System.Windows.Forms.Button
    Friend WithEvents cmd_stop1 As System.Windows.Forms.Button
    Friend WithEvents cmd_prev1 As System.Windows.Forms.Button
    Friend WithEvents cmd_next1 As System.Windows.Forms.Button
    Friend WithEvents cmd_rw5sec1 As System.Windows.Forms.Button
    Friend WithEvents cmd_ff5sec1 As System.Windows.Forms.Button
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
    Friend WithEvents cmd_rw5sec2 As System.Windows.Forms.Button
    Friend WithEvents cmd_next2 As System.Windows.Forms.Button
    Friend WithEvents cmd_prev2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_stop2 As System.Windows.Forms.Button
    Friend WithEvents btn_path2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_open2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_find2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_play2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_Pause2 As System.Windows.Forms.Button
    Friend WithEvents cmd_ff5sec2 As System.Windows.Forms.Button
    Friend WithEvents WA1_Timer As System.Windows.Forms.Timer
    Friend WithEvents WA2_Timer As System.Windows.Forms.Timer
    Friend WithEvents wa2_tracktime As System.Windows.Forms.Label
    Friend WithEvents wa2_trackcount As System.Windows.Forms.Label
    Friend WithEvents wa2_status As System.Windows.Forms.Label
    Friend WithEvents wa2_track As System.Windows.Forms.Label
    Friend WithEvents dmc1comport As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents wa1_volume As System.Windows.Forms.VScrollBar
    Friend WithEvents wa2_volume As System.Windows.Forms.VScrollBar
    Friend WithEvents Mix_volume As System.Windows.Forms.HScrollBar
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txt_winamp_path = New System.Windows.Forms.TextBox
        Me.Cmd_open1 = New System.Windows.Forms.Button
        Me.Cmd_find1 = New System.Windows.Forms.Button
        Me.Cmd_Play1 = New System.Windows.Forms.Button
        Me.Cmd_Pause1 = New System.Windows.Forms.Button
        Me.WA1_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmd_rw5sec1 = New System.Windows.Forms.Button
        Me.cmd_next1 = New System.Windows.Forms.Button
        Me.cmd_prev1 = New System.Windows.Forms.Button
        Me.cmd_stop1 = New System.Windows.Forms.Button
        Me.wa1_tracktime = New System.Windows.Forms.Label
        Me.wa1_trackcount = New System.Windows.Forms.Label
        Me.wa1_track = New System.Windows.Forms.Label
        Me.wa1_status = New System.Windows.Forms.Label
        Me.btn_path = New System.Windows.Forms.Button
        Me.cmd_ff5sec1 = New System.Windows.Forms.Button
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.wa1_volume = New System.Windows.Forms.VScrollBar
        Me.wa2_volume = New System.Windows.Forms.VScrollBar
        Me.Mix_volume = New System.Windows.Forms.HScrollBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmd_rw5sec2 = New System.Windows.Forms.Button
        Me.cmd_next2 = New System.Windows.Forms.Button
        Me.cmd_prev2 = New System.Windows.Forms.Button
        Me.Cmd_stop2 = New System.Windows.Forms.Button
        Me.wa2_tracktime = New System.Windows.Forms.Label
        Me.wa2_trackcount = New System.Windows.Forms.Label
        Me.wa2_track = New System.Windows.Forms.Label
        Me.wa2_status = New System.Windows.Forms.Label
        Me.btn_path2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Cmd_open2 = New System.Windows.Forms.Button
        Me.Cmd_find2 = New System.Windows.Forms.Button
        Me.Cmd_play2 = New System.Windows.Forms.Button
        Me.Cmd_Pause2 = New System.Windows.Forms.Button
        Me.cmd_ff5sec2 = New System.Windows.Forms.Button
        Me.HScrollBar3 = New System.Windows.Forms.HScrollBar
        Me.WA2_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.dmc1comport = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dmc1comport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_winamp_path
        '
        Me.txt_winamp_path.Enabled = False
        Me.txt_winamp_path.Location = New System.Drawing.Point(8, 16)
        Me.txt_winamp_path.Name = "txt_winamp_path"
        Me.txt_winamp_path.Size = New System.Drawing.Size(168, 20)
        Me.txt_winamp_path.TabIndex = 0
        Me.txt_winamp_path.Text = "c:\progra~1\winamp\winamp.exe"
        '
        'Cmd_open1
        '
        Me.Cmd_open1.Location = New System.Drawing.Point(224, 16)
        Me.Cmd_open1.Name = "Cmd_open1"
        Me.Cmd_open1.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_open1.TabIndex = 1
        Me.Cmd_open1.Text = "Open"
        '
        'Cmd_find1
        '
        Me.Cmd_find1.Location = New System.Drawing.Point(272, 16)
        Me.Cmd_find1.Name = "Cmd_find1"
        Me.Cmd_find1.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_find1.TabIndex = 2
        Me.Cmd_find1.Text = "Find"
        '
        'Cmd_Play1
        '
        Me.Cmd_Play1.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(255, Byte), CType(128, Byte))
        Me.Cmd_Play1.Location = New System.Drawing.Point(8, 40)
        Me.Cmd_Play1.Name = "Cmd_Play1"
        Me.Cmd_Play1.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_Play1.TabIndex = 3
        Me.Cmd_Play1.Text = "Play"
        '
        'Cmd_Pause1
        '
        Me.Cmd_Pause1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
        Me.Cmd_Pause1.Location = New System.Drawing.Point(56, 40)
        Me.Cmd_Pause1.Name = "Cmd_Pause1"
        Me.Cmd_Pause1.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_Pause1.TabIndex = 4
        Me.Cmd_Pause1.Text = "Pause"
        '
        'WA1_Timer
        '
        Me.WA1_Timer.Enabled = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 144)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(88, 24)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "START DMC-1"
        '
        'Timer5
        '
        Me.Timer5.Interval = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(8, 16)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 32)
        Me.Button3.TabIndex = 8
        Me.Button3.Text = "open com"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(104, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(56, 24)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "FF F F"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(48, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 32)
        Me.Button6.TabIndex = 11
        Me.Button6.Text = "close Com"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(160, 16)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(56, 24)
        Me.Button7.TabIndex = 12
        Me.Button7.Text = "FF 1 1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 56)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(296, 24)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 24)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "7 0 0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(216, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 24)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "FF 0 0"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(136, 144)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 24)
        Me.Button9.TabIndex = 16
        Me.Button9.Text = "Close DMC-1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmd_rw5sec1)
        Me.GroupBox2.Controls.Add(Me.cmd_next1)
        Me.GroupBox2.Controls.Add(Me.cmd_prev1)
        Me.GroupBox2.Controls.Add(Me.cmd_stop1)
        Me.GroupBox2.Controls.Add(Me.wa1_tracktime)
        Me.GroupBox2.Controls.Add(Me.wa1_trackcount)
        Me.GroupBox2.Controls.Add(Me.wa1_track)
        Me.GroupBox2.Controls.Add(Me.wa1_status)
        Me.GroupBox2.Controls.Add(Me.btn_path)
        Me.GroupBox2.Controls.Add(Me.txt_winamp_path)
        Me.GroupBox2.Controls.Add(Me.Cmd_open1)
        Me.GroupBox2.Controls.Add(Me.Cmd_find1)
        Me.GroupBox2.Controls.Add(Me.Cmd_Play1)
        Me.GroupBox2.Controls.Add(Me.Cmd_Pause1)
        Me.GroupBox2.Controls.Add(Me.cmd_ff5sec1)
        Me.GroupBox2.Controls.Add(Me.HScrollBar2)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 136)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Winamp1"
        '
        'cmd_rw5sec1
        '
        Me.cmd_rw5sec1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.cmd_rw5sec1.Location = New System.Drawing.Point(256, 40)
        Me.cmd_rw5sec1.Name = "cmd_rw5sec1"
        Me.cmd_rw5sec1.Size = New System.Drawing.Size(32, 24)
        Me.cmd_rw5sec1.TabIndex = 13
        Me.cmd_rw5sec1.Text = "<5"
        '
        'cmd_next1
        '
        Me.cmd_next1.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.cmd_next1.Location = New System.Drawing.Point(200, 40)
        Me.cmd_next1.Name = "cmd_next1"
        Me.cmd_next1.Size = New System.Drawing.Size(48, 24)
        Me.cmd_next1.TabIndex = 12
        Me.cmd_next1.Text = "Next >"
        '
        'cmd_prev1
        '
        Me.cmd_prev1.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.cmd_prev1.Location = New System.Drawing.Point(152, 40)
        Me.cmd_prev1.Name = "cmd_prev1"
        Me.cmd_prev1.Size = New System.Drawing.Size(48, 24)
        Me.cmd_prev1.TabIndex = 11
        Me.cmd_prev1.Text = "< Prev"
        '
        'cmd_stop1
        '
        Me.cmd_stop1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(128, Byte), CType(128, Byte))
        Me.cmd_stop1.Location = New System.Drawing.Point(104, 40)
        Me.cmd_stop1.Name = "cmd_stop1"
        Me.cmd_stop1.Size = New System.Drawing.Size(48, 24)
        Me.cmd_stop1.TabIndex = 10
        Me.cmd_stop1.Text = "Stop"
        '
        'wa1_tracktime
        '
        Me.wa1_tracktime.Location = New System.Drawing.Point(112, 64)
        Me.wa1_tracktime.Name = "wa1_tracktime"
        Me.wa1_tracktime.Size = New System.Drawing.Size(104, 16)
        Me.wa1_tracktime.TabIndex = 9
        Me.wa1_tracktime.Text = "Time:"
        '
        'wa1_trackcount
        '
        Me.wa1_trackcount.Location = New System.Drawing.Point(224, 64)
        Me.wa1_trackcount.Name = "wa1_trackcount"
        Me.wa1_trackcount.Size = New System.Drawing.Size(96, 16)
        Me.wa1_trackcount.TabIndex = 8
        Me.wa1_trackcount.Text = "Track count:"
        '
        'wa1_track
        '
        Me.wa1_track.Location = New System.Drawing.Point(8, 80)
        Me.wa1_track.Name = "wa1_track"
        Me.wa1_track.Size = New System.Drawing.Size(312, 32)
        Me.wa1_track.TabIndex = 7
        Me.wa1_track.Text = "Track: qwertyuiop asdfghjkl zxcvbnm qwertyuiop asdfghjkl zxcvbnm qwertyuiop asdfghjkl zxcvbnm"
        Me.wa1_track.UseMnemonic = False
        '
        'wa1_status
        '
        Me.wa1_status.Location = New System.Drawing.Point(8, 64)
        Me.wa1_status.Name = "wa1_status"
        Me.wa1_status.Size = New System.Drawing.Size(96, 16)
        Me.wa1_status.TabIndex = 6
        Me.wa1_status.Text = "Status"
        '
        'btn_path
        '
        Me.btn_path.Location = New System.Drawing.Point(176, 16)
        Me.btn_path.Name = "btn_path"
        Me.btn_path.Size = New System.Drawing.Size(48, 24)
        Me.btn_path.TabIndex = 5
        Me.btn_path.Text = "<edit"
        '
        'cmd_ff5sec1
        '
        Me.cmd_ff5sec1.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.cmd_ff5sec1.Location = New System.Drawing.Point(288, 40)
        Me.cmd_ff5sec1.Name = "cmd_ff5sec1"
        Me.cmd_ff5sec1.Size = New System.Drawing.Size(32, 24)
        Me.cmd_ff5sec1.TabIndex = 14
        Me.cmd_ff5sec1.Text = "5 >"
        '
        'HScrollBar2
        '
        Me.HScrollBar2.Enabled = False
        Me.HScrollBar2.Location = New System.Drawing.Point(8, 112)
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(312, 16)
        Me.HScrollBar2.TabIndex = 21
        '
        'wa1_volume
        '
        Me.wa1_volume.LargeChange = 1
        Me.wa1_volume.Location = New System.Drawing.Point(336, 5)
        Me.wa1_volume.Name = "wa1_volume"
        Me.wa1_volume.Size = New System.Drawing.Size(16, 131)
        Me.wa1_volume.TabIndex = 18
        Me.wa1_volume.TabStop = True
        '
        'wa2_volume
        '
        Me.wa2_volume.LargeChange = 1
        Me.wa2_volume.Location = New System.Drawing.Point(360, 5)
        Me.wa2_volume.Name = "wa2_volume"
        Me.wa2_volume.Size = New System.Drawing.Size(16, 131)
        Me.wa2_volume.TabIndex = 19
        Me.wa2_volume.TabStop = True
        '
        'Mix_volume
        '
        Me.Mix_volume.LargeChange = 1
        Me.Mix_volume.Location = New System.Drawing.Point(248, 144)
        Me.Mix_volume.Name = "Mix_volume"
        Me.Mix_volume.Size = New System.Drawing.Size(200, 16)
        Me.Mix_volume.TabIndex = 20
        Me.Mix_volume.TabStop = True
        Me.Mix_volume.Value = 50
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmd_rw5sec2)
        Me.GroupBox3.Controls.Add(Me.cmd_next2)
        Me.GroupBox3.Controls.Add(Me.cmd_prev2)
        Me.GroupBox3.Controls.Add(Me.Cmd_stop2)
        Me.GroupBox3.Controls.Add(Me.wa2_tracktime)
        Me.GroupBox3.Controls.Add(Me.wa2_trackcount)
        Me.GroupBox3.Controls.Add(Me.wa2_track)
        Me.GroupBox3.Controls.Add(Me.wa2_status)
        Me.GroupBox3.Controls.Add(Me.btn_path2)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Cmd_open2)
        Me.GroupBox3.Controls.Add(Me.Cmd_find2)
        Me.GroupBox3.Controls.Add(Me.Cmd_play2)
        Me.GroupBox3.Controls.Add(Me.Cmd_Pause2)
        Me.GroupBox3.Controls.Add(Me.cmd_ff5sec2)
        Me.GroupBox3.Controls.Add(Me.HScrollBar3)
        Me.GroupBox3.Location = New System.Drawing.Point(384, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(328, 136)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Winamp2"
        '
        'cmd_rw5sec2
        '
        Me.cmd_rw5sec2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.cmd_rw5sec2.Location = New System.Drawing.Point(256, 40)
        Me.cmd_rw5sec2.Name = "cmd_rw5sec2"
        Me.cmd_rw5sec2.Size = New System.Drawing.Size(32, 24)
        Me.cmd_rw5sec2.TabIndex = 13
        Me.cmd_rw5sec2.Text = "<5"
        '
        'cmd_next2
        '
        Me.cmd_next2.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.cmd_next2.Location = New System.Drawing.Point(200, 40)
        Me.cmd_next2.Name = "cmd_next2"
        Me.cmd_next2.Size = New System.Drawing.Size(48, 24)
        Me.cmd_next2.TabIndex = 12
        Me.cmd_next2.Text = "Next >"
        '
        'cmd_prev2
        '
        Me.cmd_prev2.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(128, Byte), CType(255, Byte))
        Me.cmd_prev2.Location = New System.Drawing.Point(152, 40)
        Me.cmd_prev2.Name = "cmd_prev2"
        Me.cmd_prev2.Size = New System.Drawing.Size(48, 24)
        Me.cmd_prev2.TabIndex = 11
        Me.cmd_prev2.Text = "< Prev"
        '
        'Cmd_stop2
        '
        Me.Cmd_stop2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(128, Byte), CType(128, Byte))
        Me.Cmd_stop2.Location = New System.Drawing.Point(104, 40)
        Me.Cmd_stop2.Name = "Cmd_stop2"
        Me.Cmd_stop2.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_stop2.TabIndex = 10
        Me.Cmd_stop2.Text = "Stop"
        '
        'wa2_tracktime
        '
        Me.wa2_tracktime.Location = New System.Drawing.Point(112, 64)
        Me.wa2_tracktime.Name = "wa2_tracktime"
        Me.wa2_tracktime.Size = New System.Drawing.Size(104, 16)
        Me.wa2_tracktime.TabIndex = 9
        Me.wa2_tracktime.Text = "Time:"
        '
        'wa2_trackcount
        '
        Me.wa2_trackcount.Location = New System.Drawing.Point(224, 64)
        Me.wa2_trackcount.Name = "wa2_trackcount"
        Me.wa2_trackcount.Size = New System.Drawing.Size(96, 16)
        Me.wa2_trackcount.TabIndex = 8
        Me.wa2_trackcount.Text = "Track count:"
        '
        'wa2_track
        '
        Me.wa2_track.Location = New System.Drawing.Point(8, 80)
        Me.wa2_track.Name = "wa2_track"
        Me.wa2_track.Size = New System.Drawing.Size(312, 32)
        Me.wa2_track.TabIndex = 7
        Me.wa2_track.Text = "Track: "
        Me.wa2_track.UseMnemonic = False
        '
        'wa2_status
        '
        Me.wa2_status.Location = New System.Drawing.Point(8, 64)
        Me.wa2_status.Name = "wa2_status"
        Me.wa2_status.Size = New System.Drawing.Size(96, 16)
        Me.wa2_status.TabIndex = 6
        Me.wa2_status.Text = "Status"
        '
        'btn_path2
        '
        Me.btn_path2.Enabled = False
        Me.btn_path2.Location = New System.Drawing.Point(176, 16)
        Me.btn_path2.Name = "btn_path2"
        Me.btn_path2.Size = New System.Drawing.Size(48, 24)
        Me.btn_path2.TabIndex = 5
        Me.btn_path2.Text = "<edit"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(8, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(168, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "c:\progra~1\winamp\winamp.exe"
        '
        'Cmd_open2
        '
        Me.Cmd_open2.Location = New System.Drawing.Point(224, 16)
        Me.Cmd_open2.Name = "Cmd_open2"
        Me.Cmd_open2.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_open2.TabIndex = 1
        Me.Cmd_open2.Text = "Open"
        '
        'Cmd_find2
        '
        Me.Cmd_find2.Location = New System.Drawing.Point(272, 16)
        Me.Cmd_find2.Name = "Cmd_find2"
        Me.Cmd_find2.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_find2.TabIndex = 2
        Me.Cmd_find2.Text = "Find"
        '
        'Cmd_play2
        '
        Me.Cmd_play2.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(255, Byte), CType(128, Byte))
        Me.Cmd_play2.Location = New System.Drawing.Point(8, 40)
        Me.Cmd_play2.Name = "Cmd_play2"
        Me.Cmd_play2.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_play2.TabIndex = 3
        Me.Cmd_play2.Text = "Play"
        '
        'Cmd_Pause2
        '
        Me.Cmd_Pause2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
        Me.Cmd_Pause2.Location = New System.Drawing.Point(56, 40)
        Me.Cmd_Pause2.Name = "Cmd_Pause2"
        Me.Cmd_Pause2.Size = New System.Drawing.Size(48, 24)
        Me.Cmd_Pause2.TabIndex = 4
        Me.Cmd_Pause2.Text = "Pause"
        '
        'cmd_ff5sec2
        '
        Me.cmd_ff5sec2.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(128, Byte))
        Me.cmd_ff5sec2.Location = New System.Drawing.Point(288, 40)
        Me.cmd_ff5sec2.Name = "cmd_ff5sec2"
        Me.cmd_ff5sec2.Size = New System.Drawing.Size(32, 24)
        Me.cmd_ff5sec2.TabIndex = 14
        Me.cmd_ff5sec2.Text = "5 >"
        '
        'HScrollBar3
        '
        Me.HScrollBar3.Enabled = False
        Me.HScrollBar3.Location = New System.Drawing.Point(8, 112)
        Me.HScrollBar3.Name = "HScrollBar3"
        Me.HScrollBar3.Size = New System.Drawing.Size(312, 16)
        Me.HScrollBar3.TabIndex = 21
        '
        'dmc1comport
        '
        Me.dmc1comport.Location = New System.Drawing.Point(96, 144)
        Me.dmc1comport.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.dmc1comport.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.dmc1comport.Name = "dmc1comport"
        Me.dmc1comport.Size = New System.Drawing.Size(40, 20)
        Me.dmc1comport.TabIndex = 23
        Me.dmc1comport.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(472, 144)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 24
        '
        'frm_music
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(712, 173)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dmc1comport)
        Me.Controls.Add(Me.Mix_volume)
        Me.Controls.Add(Me.wa2_volume)
        Me.Controls.Add(Me.wa1_volume)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frm_music"
        Me.Text = "Winamp Controller"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dmc1comport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
