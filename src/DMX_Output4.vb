' Shows 512 channels as pairs of labels: a channel-number label above a label giving the patched
' output level as a percentage. Load creates both arrays, sizes the form from
' PRINOREN.GUI_Output_chanwidth, runs dynamic_grid2 once and then clears ready. As a result, later
' resizes leave the layout as it is. Each Timer1 tick maps every channel through
' PRINOREN.DMX_CHAN_PATCH, reads that level from PRINOREN.DMX_Output_Levels and updates the
' label's colour and percentage text.
Imports Shared_Stuff

Public Class DMX_Output4

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Channel-number labels, indexed 1 to 512 like dmxdsp. Their text is set once at load and
    ''' never updated.
    ''' </summary>
    Dim chandsp(512) As Label
    Dim dmxdsp(512) As Label
    Dim myRand As New Random(1234)
    Dim ready As Boolean
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i, o As Integer
        For o = 0 To 31
            For i = 1 To 16
                dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, o * 7, o * 7)
            Next
        Next
    End Sub

    Private Sub DMX_Output4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim i, o As Integer
        Me.Size = New Size(100, 100)
        For o = 0 To 31 Step 1 'Cycle Through 32 Rows
            For i = 1 To 16 Step 1  'Cycle Through 16 Cols
                dmxdsp(i + (16 * o)) = New Label
                With dmxdsp(i + (16 * o))
                    .BackColor = Color.FromArgb(200, 200, 200)
                    ' Level labels sit in the odd 16-pixel bands (y = 32o + 16), which leaves the
                    ' even bands (y = 32o) for the number labels built below.
                    .Location = New Point((16 * i) - 16, (16 * o * 2) + 16)
                    .Size = New Size(16, 16)
                    .Text = CStr(PRINOREN.DMX_Output_Levels(i + (16 * o)))
                    .Font = New Font("Arial Narrow", 6.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                End With
                Me.Controls.Add(dmxdsp(i + (16 * o)))
            Next
        Next
        For o = 0 To 31 Step 1 'Cycle Through 32 Rows
            For i = 1 To 16 Step 1  'Cycle Through 16 Cols
                chandsp(i + (16 * o)) = New Label
                With chandsp(i + (16 * o))
                    .BackColor = Color.FromArgb(200, 200, 200)
                    .Location = New Point((16 * i) - 16, (16 * o * 2))
                    .Size = New Size(16, 16)
                    .Text = i + (16 * o)
                    .Font = New Font("Arial Narrow", 6.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                End With
                Me.Controls.Add(chandsp(i + (16 * o)))
            Next
        Next

        ' The height comes from label 272, the last one in row 16. Its top is 16 * 16 * 2 + 16 =
        ' 528, which gives a height of 576. The width set here is replaced on the next line.
        Me.Size = New Size(dmxdsp(512).Left + dmxdsp(512).Width + 16 + 8, dmxdsp(272).Top + dmxdsp(272).Height + 32)
        Me.Width = ((1 + PRINOREN.GUI_Output_chanwidth) * dmxdsp(1).Width) + 2
        ready = True
        dynamic_grid2()
        ' Clearing ready after the single reflow makes DMX_Output4_Resize skip dynamic_grid2, so
        ' resizing the form no longer rearranges the labels.
        ready = False
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i, o As Integer
        Dim bgv As Byte
        Dim bgvt As String
        For o = 0 To 31
            For i = 1 To 16
                ' Label n shows the level stored in DMX_Output_Levels at the index
                ' DMX_CHAN_PATCH(n), not the level at index n itself.
                bgv = 255 - PRINOREN.DMX_Output_Levels(PRINOREN.DMX_CHAN_PATCH(i + (16 * o)))
                ' Every channel gets the red tint here, with no split by active count.
                dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, bgv, bgv)
                ' Level 128 gives 50.196..., and Int keeps 50 in any culture.
                bgvt = Int(PRINOREN.DMX_Output_Levels(PRINOREN.DMX_CHAN_PATCH(i + (16 * o))) / 255 * 100)
                ' Level 255 shows 100, and level 64 shows 25 because 25.098 is truncated.
                dmxdsp(i + (16 * o)).Text = bgvt

            Next
        Next
    End Sub
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Timer1.Enabled = True Then
            Timer1.Enabled = False
        Else
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        MsgBox(Me.Height)
        MsgBox(Me.Width)
    End Sub

    Private Sub dynamic_grid2()
        Dim o, ll, tt As Integer
        For o = 2 To 512 Step 1
            ll = dmxdsp(o - 1).Left + dmxdsp(o - 1).Width
            tt = dmxdsp(o - 1).Top
            If ll + dmxdsp(o).Width > Me.Width - 10 Then
                ll = 0
                ' A wrap moves the next label down two label heights, which leaves room for the
                ' number row.
                tt = tt + (dmxdsp(o - 1).Height * 2)
            End If
            dmxdsp(o).Left = ll
            dmxdsp(o).Top = tt
            chandsp(o).Left = ll
            ' Each number label sits one label height above its level label. Pair 1 is not moved
            ' here and keeps its load-time position of x = 0, with y = 0 for the number and y = 16
            ' for the level.
            chandsp(o).Top = tt - dmxdsp(1).Height
        Next
        ' With chanwidth 16, the last level label lands in row 31 at top 16 + 31 * 32 = 1008. Any
        ' form taller than 1008 + 38 = 1046 is set to 1062, which includes one more label height,
        ' and a shorter form is left alone.
        If Me.Height > dmxdsp(512).Top + (dmxdsp(512).Height * 3) - 10 Then

            Me.Height = dmxdsp(512).Top + (dmxdsp(512).Height * 3) - 10 + dmxdsp(512).Height
        End If
    End Sub

    Private Sub DMX_Output4_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If ready = True Then dynamic_grid2()
    End Sub
End Class
