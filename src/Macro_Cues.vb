''' <summary>
''' Builds a grid of cue buttons when the form loads and loads a cue file when one is pressed.
''' JS_init places a column of numbered bank buttons on the left and, beside each one, a row of
''' channel buttons. ChanCount numbers the channel buttons across all rows, so each button's Tag is
''' its zero-based position in the grid. Each channel button's MouseDown goes to
''' ChanFlash_MouseDown. That handler uses the Tag to choose the cue file and then turns the button
''' pale to mark it as pressed.
''' </summary>
Public Class Macro_Cues

    Private ChanCount As Integer = 0
    Private ChanBtn(240) As System.Windows.Forms.Button
    Private bankBtn(30) As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Macro_Cues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            JS_init(30, 8)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub JS_init(ByVal down As Byte, ByVal across As Byte)
        ' The counts become inclusive loop limits. With 30 and 8, rows run 0–29 and columns 0–7.
        ' Passing 0 would overflow the Byte, and Load would show the error in a message box.
        down -= 1
        across -= 1
        Dim x As Integer
        For y As Integer = 0 To down
            'Buttons template
            bankBtn(y) = New Button
            With bankBtn(y)
                .Location = New System.Drawing.Point(0, 20)
                .Top += y * 20
                .Size = New System.Drawing.Size(36, 20)
                .TabIndex = ChanCount
                .Text = CStr(y + 1)
                .Tag = y + 1
                .BackColor = Color.DarkBlue
                .ForeColor = Color.White
            End With
            Me.Controls.Add(bankBtn(y))
            ' A channel button's index is y*8+x with 8 columns. Row 1, column 2 is index 10,
            ' placed at Left 108 and Top 40, with the label "11".
            For x = 0 To across
                ChanBtn(ChanCount) = New Button
                With ChanBtn(ChanCount)
                    .Location = New System.Drawing.Point(36, 20)
                    .Left += x * 36
                    .Top += y * 20
                    .Size = New System.Drawing.Size(36, 20)
                    .TabIndex = ChanCount
                    .Text = CStr(ChanCount + 1)
                    .Tag = ChanCount

                End With
                Me.Controls.Add(ChanBtn(ChanCount))
                AddHandler ChanBtn(ChanCount).MouseDown, AddressOf Me.ChanFlash_MouseDown
                ChanCount += 1
            Next
        Next
    End Sub

    Private Sub ChanFlash_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim bt As System.Windows.Forms.Button
        bt = CType(sender, System.Windows.Forms.Button)
        ' Tag is zero-based, so adding 1 matches the button's label. The button labelled "11" asks
        ' for cue "11".
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(bt.Tag + 1), True, ".txt")
        bt.BackColor = Color.GhostWhite
    End Sub

End Class
