<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_CrossFaders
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
    Friend WithEvents Tmr_Faders As System.Windows.Forms.Timer
    Friend WithEvents btn_blackout As System.Windows.Forms.CheckBox
    Friend WithEvents Cross_master_bar As System.Windows.Forms.TrackBar
    Friend WithEvents RBA1 As System.Windows.Forms.RadioButton
    Friend WithEvents RBB1 As System.Windows.Forms.RadioButton
    Friend WithEvents RBC1 As System.Windows.Forms.RadioButton
    Friend WithEvents RBC2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBB2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBA2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblcross1 As System.Windows.Forms.Label
    Friend WithEvents lblcross2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_CrossFaders))
        Me.Tmr_Faders = New System.Windows.Forms.Timer(Me.components)
        Me.btn_blackout = New System.Windows.Forms.CheckBox
        Me.Cross_master_bar = New System.Windows.Forms.TrackBar
        Me.lblcross1 = New System.Windows.Forms.Label
        Me.lblcross2 = New System.Windows.Forms.Label
        Me.RBA1 = New System.Windows.Forms.RadioButton
        Me.RBB1 = New System.Windows.Forms.RadioButton
        Me.RBC1 = New System.Windows.Forms.RadioButton
        Me.RBC2 = New System.Windows.Forms.RadioButton
        Me.RBB2 = New System.Windows.Forms.RadioButton
        Me.RBA2 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_blackout
        '
        Me.btn_blackout.Appearance = System.Windows.Forms.Appearance.Button
        Me.btn_blackout.Location = New System.Drawing.Point(184, 216)
        Me.btn_blackout.Name = "btn_blackout"
        Me.btn_blackout.Size = New System.Drawing.Size(80, 24)
        Me.btn_blackout.TabIndex = 139
        Me.btn_blackout.Text = "BLACKOUT"
        Me.btn_blackout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cross_master_bar
        '
        Me.Cross_master_bar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cross_master_bar.LargeChange = 1
        Me.Cross_master_bar.Location = New System.Drawing.Point(272, 96)
        Me.Cross_master_bar.Maximum = 255
        Me.Cross_master_bar.Name = "Cross_master_bar"
        Me.Cross_master_bar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Cross_master_bar.Size = New System.Drawing.Size(42, 150)
        Me.Cross_master_bar.TabIndex = 141
        Me.Cross_master_bar.Tag = ""
        Me.Cross_master_bar.TickFrequency = 26
        Me.Cross_master_bar.TickStyle = System.Windows.Forms.TickStyle.BottomRight
        Me.Cross_master_bar.Value = 255
        Me.Cross_master_bar.Visible = False
        '
        'lblcross1
        '
        Me.lblcross1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcross1.Location = New System.Drawing.Point(192, 64)
        Me.lblcross1.Name = "lblcross1"
        Me.lblcross1.Size = New System.Drawing.Size(16, 16)
        Me.lblcross1.TabIndex = 142
        Me.lblcross1.Text = "A"
        '
        'lblcross2
        '
        Me.lblcross2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcross2.Location = New System.Drawing.Point(192, 200)
        Me.lblcross2.Name = "lblcross2"
        Me.lblcross2.Size = New System.Drawing.Size(16, 16)
        Me.lblcross2.TabIndex = 143
        Me.lblcross2.Text = "B"
        '
        'RBA1
        '
        Me.RBA1.Checked = True
        Me.RBA1.Location = New System.Drawing.Point(16, 211)
        Me.RBA1.Name = "RBA1"
        Me.RBA1.Size = New System.Drawing.Size(16, 16)
        Me.RBA1.TabIndex = 146
        Me.RBA1.TabStop = True
        '
        'RBB1
        '
        Me.RBB1.Location = New System.Drawing.Point(52, 211)
        Me.RBB1.Name = "RBB1"
        Me.RBB1.Size = New System.Drawing.Size(16, 16)
        Me.RBB1.TabIndex = 147
        '
        'RBC1
        '
        Me.RBC1.Location = New System.Drawing.Point(88, 211)
        Me.RBC1.Name = "RBC1"
        Me.RBC1.Size = New System.Drawing.Size(16, 16)
        Me.RBC1.TabIndex = 148
        '
        'RBC2
        '
        Me.RBC2.Location = New System.Drawing.Point(72, 10)
        Me.RBC2.Name = "RBC2"
        Me.RBC2.Size = New System.Drawing.Size(16, 16)
        Me.RBC2.TabIndex = 151
        '
        'RBB2
        '
        Me.RBB2.Checked = True
        Me.RBB2.Location = New System.Drawing.Point(36, 10)
        Me.RBB2.Name = "RBB2"
        Me.RBB2.Size = New System.Drawing.Size(16, 16)
        Me.RBB2.TabIndex = 150
        Me.RBB2.TabStop = True
        '
        'RBA2
        '
        Me.RBA2.Location = New System.Drawing.Point(0, 10)
        Me.RBA2.Name = "RBA2"
        Me.RBA2.Size = New System.Drawing.Size(16, 16)
        Me.RBA2.TabIndex = 149
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RBC2)
        Me.GroupBox1.Controls.Add(Me.RBB2)
        Me.GroupBox1.Controls.Add(Me.RBA2)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(88, 32)
        Me.GroupBox1.TabIndex = 152
        Me.GroupBox1.TabStop = False
        '
        'Form_CrossFaders
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 245)
        Me.Controls.Add(Me.RBC1)
        Me.Controls.Add(Me.RBB1)
        Me.Controls.Add(Me.RBA1)
        Me.Controls.Add(Me.lblcross2)
        Me.Controls.Add(Me.lblcross1)
        Me.Controls.Add(Me.Cross_master_bar)
        Me.Controls.Add(Me.btn_blackout)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form_CrossFaders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form_CrossFaders"
        CType(Me.Cross_master_bar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
