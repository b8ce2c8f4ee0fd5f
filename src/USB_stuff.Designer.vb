<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USB_Stuff
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_usb_connect As System.Windows.Forms.Button
    Friend WithEvents usb_com_port As System.Windows.Forms.NumericUpDown
    Friend WithEvents Box_USB As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmd_start_tx1 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmd_usb_end As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_usb_connect_device2 As System.Windows.Forms.Button
    Friend WithEvents usb_com_port_device2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Box_USB2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents DMX_ActiveChannel_scroll As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents tmr_check_error As System.Windows.Forms.Timer
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Artnetlist As System.Windows.Forms.ListBox
    Friend WithEvents artpoll As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(USB_Stuff))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmd_usb_connect = New System.Windows.Forms.Button()
        Me.usb_com_port = New System.Windows.Forms.NumericUpDown()
        Me.Box_USB = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmd_start_tx1 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmd_usb_end = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Box_USB2 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.cmd_usb_connect_device2 = New System.Windows.Forms.Button()
        Me.usb_com_port_device2 = New System.Windows.Forms.NumericUpDown()
        Me.DMX_ActiveChannel_scroll = New System.Windows.Forms.NumericUpDown()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.tmr_check_error = New System.Windows.Forms.Timer(Me.components)
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Artnetlist = New System.Windows.Forms.ListBox()
        Me.artpoll = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.usb_com_port, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Box_USB.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Box_USB2.SuspendLayout()
        CType(Me.usb_com_port_device2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DMX_ActiveChannel_scroll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmd_usb_connect)
        Me.GroupBox1.Controls.Add(Me.usb_com_port)
        Me.GroupBox1.Controls.Add(Me.Box_USB)
        Me.GroupBox1.Location = New System.Drawing.Point(152, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 144)
        Me.GroupBox1.TabIndex = 91
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pro Widget 1: (OUT)"
        '
        'cmd_usb_connect
        '
        Me.cmd_usb_connect.BackColor = System.Drawing.Color.Red
        Me.cmd_usb_connect.Location = New System.Drawing.Point(8, 16)
        Me.cmd_usb_connect.Name = "cmd_usb_connect"
        Me.cmd_usb_connect.Size = New System.Drawing.Size(96, 24)
        Me.cmd_usb_connect.TabIndex = 4
        Me.cmd_usb_connect.Text = "Open Com Port"
        '
        'usb_com_port
        '
        Me.usb_com_port.Location = New System.Drawing.Point(104, 16)
        Me.usb_com_port.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.usb_com_port.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.usb_com_port.Name = "usb_com_port"
        Me.usb_com_port.Size = New System.Drawing.Size(40, 20)
        Me.usb_com_port.TabIndex = 3
        Me.usb_com_port.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Box_USB
        '
        Me.Box_USB.Controls.Add(Me.Button2)
        Me.Box_USB.Controls.Add(Me.cmd_start_tx1)
        Me.Box_USB.Controls.Add(Me.Button1)
        Me.Box_USB.Controls.Add(Me.cmd_usb_end)
        Me.Box_USB.Enabled = False
        Me.Box_USB.Location = New System.Drawing.Point(8, 40)
        Me.Box_USB.Name = "Box_USB"
        Me.Box_USB.Size = New System.Drawing.Size(128, 96)
        Me.Box_USB.TabIndex = 2
        Me.Box_USB.TabStop = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button2.Enabled = False
        Me.Button2.Location = New System.Drawing.Point(16, 80)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 24)
        Me.Button2.TabIndex = 91
        Me.Button2.Text = "Receive  (beta)"
        Me.Button2.Visible = False
        '
        'cmd_start_tx1
        '
        Me.cmd_start_tx1.BackColor = System.Drawing.Color.LightCoral
        Me.cmd_start_tx1.Enabled = False
        Me.cmd_start_tx1.Location = New System.Drawing.Point(8, 48)
        Me.cmd_start_tx1.Name = "cmd_start_tx1"
        Me.cmd_start_tx1.Size = New System.Drawing.Size(112, 24)
        Me.cmd_start_tx1.TabIndex = 90
        Me.cmd_start_tx1.Text = "Auto TX is OFF"
        Me.cmd_start_tx1.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(8, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "TX_Current"
        Me.Button1.Visible = False
        '
        'cmd_usb_end
        '
        Me.cmd_usb_end.Location = New System.Drawing.Point(8, 64)
        Me.cmd_usb_end.Name = "cmd_usb_end"
        Me.cmd_usb_end.Size = New System.Drawing.Size(112, 24)
        Me.cmd_usb_end.TabIndex = 5
        Me.cmd_usb_end.Text = "Close Port"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.Button3.Location = New System.Drawing.Point(256, 200)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 24)
        Me.Button3.TabIndex = 92
        Me.Button3.Text = "Done"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Box_USB2)
        Me.GroupBox2.Controls.Add(Me.cmd_usb_connect_device2)
        Me.GroupBox2.Controls.Add(Me.usb_com_port_device2)
        Me.GroupBox2.Location = New System.Drawing.Point(0, -1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 145)
        Me.GroupBox2.TabIndex = 92
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pro Widget 2: (IN)"
        '
        'Box_USB2
        '
        Me.Box_USB2.Controls.Add(Me.Button6)
        Me.Box_USB2.Controls.Add(Me.Button5)
        Me.Box_USB2.Controls.Add(Me.Button4)
        Me.Box_USB2.Controls.Add(Me.Button7)
        Me.Box_USB2.Enabled = False
        Me.Box_USB2.Location = New System.Drawing.Point(12, 40)
        Me.Box_USB2.Name = "Box_USB2"
        Me.Box_USB2.Size = New System.Drawing.Size(128, 96)
        Me.Box_USB2.TabIndex = 94
        Me.Box_USB2.TabStop = False
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(8, 32)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(112, 24)
        Me.Button6.TabIndex = 93
        Me.Button6.Text = "Receive always"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(8, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(112, 24)
        Me.Button5.TabIndex = 92
        Me.Button5.Text = "Receive on change"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button4.Location = New System.Drawing.Point(16, 48)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 24)
        Me.Button4.TabIndex = 91
        Me.Button4.Text = "Receive  (beta)"
        Me.Button4.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(8, 64)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(112, 24)
        Me.Button7.TabIndex = 5
        Me.Button7.Text = "Close Port"
        '
        'cmd_usb_connect_device2
        '
        Me.cmd_usb_connect_device2.BackColor = System.Drawing.Color.Red
        Me.cmd_usb_connect_device2.Location = New System.Drawing.Point(8, 16)
        Me.cmd_usb_connect_device2.Name = "cmd_usb_connect_device2"
        Me.cmd_usb_connect_device2.Size = New System.Drawing.Size(96, 24)
        Me.cmd_usb_connect_device2.TabIndex = 4
        Me.cmd_usb_connect_device2.Text = "Open Com Port"
        '
        'usb_com_port_device2
        '
        Me.usb_com_port_device2.Location = New System.Drawing.Point(104, 16)
        Me.usb_com_port_device2.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.usb_com_port_device2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.usb_com_port_device2.Name = "usb_com_port_device2"
        Me.usb_com_port_device2.Size = New System.Drawing.Size(40, 20)
        Me.usb_com_port_device2.TabIndex = 3
        Me.usb_com_port_device2.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'DMX_ActiveChannel_scroll
        '
        Me.DMX_ActiveChannel_scroll.Location = New System.Drawing.Point(232, 80)
        Me.DMX_ActiveChannel_scroll.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.DMX_ActiveChannel_scroll.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DMX_ActiveChannel_scroll.Name = "DMX_ActiveChannel_scroll"
        Me.DMX_ActiveChannel_scroll.Size = New System.Drawing.Size(48, 20)
        Me.DMX_ActiveChannel_scroll.TabIndex = 119
        Me.DMX_ActiveChannel_scroll.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(168, 48)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(88, 24)
        Me.lbl1.TabIndex = 120
        Me.lbl1.Text = "# of Active Channels to TX:"
        '
        'tmr_check_error
        '
        Me.tmr_check_error.Enabled = True
        Me.tmr_check_error.Interval = 1000
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.LightCoral
        Me.Button8.Location = New System.Drawing.Point(168, 152)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(136, 24)
        Me.Button8.TabIndex = 121
        Me.Button8.Text = "ART-NET TX is OFF"
        '
        'Artnetlist
        '
        Me.Artnetlist.Location = New System.Drawing.Point(8, 152)
        Me.Artnetlist.Name = "Artnetlist"
        Me.Artnetlist.Size = New System.Drawing.Size(152, 69)
        Me.Artnetlist.TabIndex = 122
        '
        'artpoll
        '
        Me.artpoll.Location = New System.Drawing.Point(248, 176)
        Me.artpoll.Name = "artpoll"
        Me.artpoll.Size = New System.Drawing.Size(56, 24)
        Me.artpoll.TabIndex = 123
        Me.artpoll.Text = "Art Poll"
        '
        'USB_Stuff
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(306, 223)
        Me.Controls.Add(Me.artpoll)
        Me.Controls.Add(Me.Artnetlist)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.DMX_ActiveChannel_scroll)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(20, 120)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "USB_Stuff"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Settings"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.usb_com_port, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Box_USB.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Box_USB2.ResumeLayout(False)
        CType(Me.usb_com_port_device2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DMX_ActiveChannel_scroll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
