<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RAW_commands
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
    Friend WithEvents TXT_input As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TXT_input = New System.Windows.Forms.TextBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Button2 = New System.Windows.Forms.Button
        Me.check_percent = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'TXT_input
        '
        Me.TXT_input.Location = New System.Drawing.Point(0, 8)
        Me.TXT_input.Name = "TXT_input"
        Me.TXT_input.Size = New System.Drawing.Size(160, 20)
        Me.TXT_input.TabIndex = 0
        Me.TXT_input.Text = ""
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.Items.AddRange(New Object() {"to use say  channel=val255", "Example 1=255     or 3=70", "then press enter"})
        Me.ListBox1.Location = New System.Drawing.Point(0, 56)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(224, 134)
        Me.ListBox1.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(96, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 24)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "GO"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(168, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Scene1"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(168, 24)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.Text = "Scene2"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Reset scene"
        '
        'check_percent
        '
        Me.check_percent.Checked = True
        Me.check_percent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.check_percent.Location = New System.Drawing.Point(168, 40)
        Me.check_percent.Name = "check_percent"
        Me.check_percent.Size = New System.Drawing.Size(32, 16)
        Me.check_percent.TabIndex = 7
        Me.check_percent.Text = "%"
        '
        'RAW_commands
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(224, 173)
        Me.Controls.Add(Me.check_percent)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TXT_input)
        Me.MaximizeBox = False
        Me.Name = "RAW_commands"
        Me.Text = "RAW_commands"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents check_percent As System.Windows.Forms.CheckBox
End Class
