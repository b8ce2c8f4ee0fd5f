Partial Class Form_Faders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents G_Master As System.Windows.Forms.GroupBox
    Friend WithEvents Tmr_Faders As System.Windows.Forms.Timer
    Friend WithEvents S_StartPage As System.Windows.Forms.TrackBar
    Friend WithEvents Loadto32 As System.Windows.Forms.Button
    Friend WithEvents btn_blackout As System.Windows.Forms.CheckBox
    Friend WithEvents Cross_master_bar As System.Windows.Forms.TrackBar
    Friend WithEvents startup As System.Windows.Forms.Timer
    Friend WithEvents lbl_project As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Faders))
        Me.Loadto32 = New System.Windows.Forms.Button
        Me.G_Master = New System.Windows.Forms.GroupBox
        Me.Tmr_Faders = New System.Windows.Forms.Timer(Me.components)
        Me.S_StartPage = New System.Windows.Forms.TrackBar
        Me.btn_blackout = New System.Windows.Forms.CheckBox
        Me.Cross_master_bar = New System.Windows.Forms.TrackBar
        Me.startup = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_project = New System.Windows.Forms.Label
        CType(Me.S_StartPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Loadto32
        '
        Me.Loadto32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Loadto32.Location = New System.Drawing.Point(549, 290)
        Me.Loadto32.Name = "Loadto32"
        Me.Loadto32.Size = New System.Drawing.Size(27, 17)
        Me.Loadto32.TabIndex = 131
        Me.Loadto32.Text = "32"
        '
        'G_Master
        '
        Me.G_Master.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.G_Master.Location = New System.Drawing.Point(586, 0)
        Me.G_Master.Name = "G_Master"
        Me.G_Master.Size = New System.Drawing.Size(88, 248)
        Me.G_Master.TabIndex = 132
        Me.G_Master.TabStop = False
        '
        'S_StartPage
        '
        Me.S_StartPage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.S_StartPage.LargeChange = 1
        Me.S_StartPage.Location = New System.Drawing.Point(8, 256)
        Me.S_StartPage.Maximum = 497
        Me.S_StartPage.Minimum = 1
        Me.S_StartPage.Name = "S_StartPage"
        Me.S_StartPage.Size = New System.Drawing.Size(576, 45)
        Me.S_StartPage.TabIndex = 138
        Me.S_StartPage.Tag = ""
        Me.S_StartPage.TickFrequency = 16
        Me.S_StartPage.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.S_StartPage.Value = 1
        '
        'btn_blackout
        '
        Me.btn_blackout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_blackout.Appearance = System.Windows.Forms.Appearance.Button
        Me.btn_blackout.Location = New System.Drawing.Point(592, 248)
        Me.btn_blackout.Name = "btn_blackout"
        Me.btn_blackout.Size = New System.Drawing.Size(80, 24)
        Me.btn_blackout.TabIndex = 139
        Me.btn_blackout.Text = "BLACKOUT"
        Me.btn_blackout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cross_master_bar
        '
        Me.Cross_master_bar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cross_master_bar.LargeChange = 1
        Me.Cross_master_bar.Location = New System.Drawing.Point(316, 79)
        Me.Cross_master_bar.Maximum = 255
        Me.Cross_master_bar.Name = "Cross_master_bar"
        Me.Cross_master_bar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Cross_master_bar.Size = New System.Drawing.Size(45, 150)
        Me.Cross_master_bar.TabIndex = 140
        Me.Cross_master_bar.Tag = ""
        Me.Cross_master_bar.TickFrequency = 26
        Me.Cross_master_bar.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.Cross_master_bar.Value = 255
        Me.Cross_master_bar.Visible = False
        '
        'startup
        '
        Me.startup.Interval = 1500
        '
        'lbl_project
        '
        Me.lbl_project.AutoSize = True
        Me.lbl_project.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.lbl_project.Location = New System.Drawing.Point(40, 288)
        Me.lbl_project.Name = "lbl_project"
        Me.lbl_project.Size = New System.Drawing.Size(46, 16)
        Me.lbl_project.TabIndex = 141
        Me.lbl_project.Text = "Project: "
        '
        'Form_Faders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(674, 314)
        Me.Controls.Add(Me.lbl_project)
        Me.Controls.Add(Me.Cross_master_bar)
        Me.Controls.Add(Me.btn_blackout)
        Me.Controls.Add(Me.Loadto32)
        Me.Controls.Add(Me.S_StartPage)
        Me.Controls.Add(Me.G_Master)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Faders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form_Faders"
        CType(Me.S_StartPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
