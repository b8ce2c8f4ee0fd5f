' Shows the 512 output channel levels as a grid of small coloured boxes that reflows to the form
' width. Load builds the boxes, sizes the form from PRINOREN.GUI_Output_chanwidth and sets ready,
' after which each Resize calls dynamic_grid. Timer1 repaints every box from
' PRINOREN.DMX_Output_Levels, so the colours stay current only while the timer runs.
Imports Shared_Stuff

Public Class DMX_Output

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Indexed 1 to 512 to match channel numbers, and element 0 is never filled.
    ''' </summary>
    Dim dmxdsp(512) As PictureBox
    Dim myRand As New Random(1234)
    ''' <summary>
    ''' Stops Resize from calling dynamic_grid before Load has created every box.
    ''' </summary>
    Dim ready As Boolean

    Private Sub DMX_Output_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, o As Integer
        For o = 0 To 31 Step 1 'Cycle Through 32 Rows
            For i = 1 To 16 Step 1  'Cycle Through 16 Cols
                dmxdsp(i + (16 * o)) = New PictureBox
                With dmxdsp(i + (16 * o))
                    .BackColor = Color.FromArgb(200, 200, 200)
                    .BorderStyle = BorderStyle.FixedSingle
                    .Location = New Point(10 * i, 10 * o)
                    .Size = New Size(10, 10)
                End With
                Me.Controls.Add(dmxdsp(i + (16 * o)))
            Next
        Next
        Timer1.Enabled = True
        ' Box 1 is built at x = 10. dynamic_grid places every later box relative to it, so this
        ' shifts the whole grid to the left edge.
        dmxdsp(1).Left = 0
        Me.Width = 330
        ' With chanwidth 16 this gives 17 * 10 + 2 = 172, and dynamic_grid then fits 16 boxes per
        ' row.
        Me.Width = ((1 + PRINOREN.GUI_Output_chanwidth) * dmxdsp(1).Width) + 2
        ready = True
        dynamic_grid()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i, o As Integer
        Dim bgv As Byte
        For o = 0 To 31
            For i = 1 To 16
                ' Inverts the level so that a higher level gives a stronger tint. Level 200 gives
                ' bgv 55 and the colour (255, 55, 55), while level 0 stays white.
                bgv = 255 - PRINOREN.DMX_Output_Levels(i + (16 * o))
                ' Channels numbered up to Get_ActiveCount are tinted red, and the rest are tinted
                ' blue.
                If PRINOREN.Get_ActiveCount() + 1 > i + (16 * o) Then
                    dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, bgv, bgv)
                Else
                    dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(bgv, bgv, 255)
                End If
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

    Private Sub DMX_Output_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If ready Then dynamic_grid()
    End Sub
    Private Sub dynamic_grid()
        Dim o, ll, tt As Integer
        For o = 2 To 512 Step 1
            ll = dmxdsp(o - 1).Left + dmxdsp(o - 1).Width
            tt = dmxdsp(o - 1).Top
            ' At width 172, box 17 would start at 160 and end at 170, which is more than 162, so
            ' it wraps to x = 0 on the next row.
            If ll + dmxdsp(o).Width > Me.Width - 10 Then
                ll = 0
                tt = tt + dmxdsp(o - 1).Height
            End If
            dmxdsp(o).Left = ll
            dmxdsp(o).Top = tt
        Next
        ' This only shrinks the form, down to four box heights below the last box's top. It never
        ' makes the form taller.
        If Me.Height > dmxdsp(512).Top + (dmxdsp(512).Height * 4) Then

            Me.Height = dmxdsp(512).Top + (dmxdsp(512).Height * 4)
        End If
    End Sub
End Class
