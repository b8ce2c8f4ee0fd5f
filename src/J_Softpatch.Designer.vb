<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class J_Softpatch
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
    Friend WithEvents Softpatch_StartPage As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Softpatch_StartPage = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.Softpatch_StartPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Softpatch_StartPage
        '
        Me.Softpatch_StartPage.LargeChange = 1
        Me.Softpatch_StartPage.Location = New System.Drawing.Point(8, 384)
        Me.Softpatch_StartPage.Maximum = 26
        Me.Softpatch_StartPage.Minimum = 1
        Me.Softpatch_StartPage.Name = "Softpatch_StartPage"
        Me.Softpatch_StartPage.Size = New System.Drawing.Size(456, 42)
        Me.Softpatch_StartPage.TabIndex = 106
        Me.Softpatch_StartPage.Tag = ""
        Me.Softpatch_StartPage.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.Softpatch_StartPage.Value = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(152, 432)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Softchannel : DMX Channel"
        '
        'J_Softpatch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(466, 445)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Softpatch_StartPage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "J_Softpatch"
        Me.Text = "Soft Patch"
        CType(Me.Softpatch_StartPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
