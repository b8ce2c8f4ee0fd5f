' Shows the 512 output levels as a reflowing grid of 16-pixel labels, each printing its channel's
' level as a number and tinted by that level. Load creates the labels, sizes the form from
' PRINOREN.GUI_Output_chanwidth and sets ready, so that Resize can reflow the grid through
' dynamic_grid. Each Timer1 tick rewrites the colour and text of every label from
' PRINOREN.DMX_Output_Levels.
Imports Shared_Stuff

Public Class DMX_Output3

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim dmxdsp(512) As Label
    Dim myRand As New Random(1234)
    Dim ready As Boolean
    ''' <summary>
    ''' Paints a test gradient by row that does not depend on the levels. Row o gets (255, 7o, 7o),
    ''' running from pure red on row 0 to (255, 217, 217) on row 31, and the next timer tick
    ''' overwrites it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i, o As Integer
        For o = 0 To 31
            For i = 1 To 16
                dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, o * 7, o * 7)
            Next
        Next
    End Sub

    Private Sub DMX_Output3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failing statement in this handler is skipped and the rest still runs, so an error
        ' while building a label neither stops the load nor gets reported.
        On Error Resume Next

        Dim i, o As Integer
        For o = 0 To 31 Step 1 'Cycle Through 32 Rows
            For i = 1 To 16 Step 1  'Cycle Through 16 Cols
                dmxdsp(i + (16 * o)) = New Label
                With dmxdsp(i + (16 * o))
                    .BackColor = Color.FromArgb(200, 200, 200)
                    ' The i - 1 offset places column 1 at x = 0.
                    .Location = New Point((16 * i) - 16, (16 * o))
                    .Size = New Size(16, 16)
                    .Text = CStr(PRINOREN.DMX_Output_Levels(i + (16 * o)))
                    .Font = New Font("Arial Narrow", 6.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                End With
                Me.Controls.Add(dmxdsp(i + (16 * o)))
            Next
        Next
        Timer1.Enabled = True
        dmxdsp(1).Left = 0
        Me.Width = 522
        ' With chanwidth 16 this gives 17 * 16 + 2 = 274. dynamic_grid then wraps any label that
        ' would end past 264, so rows hold the 16 labels at x = 0 to 240.
        Me.Width = ((1 + PRINOREN.GUI_Output_chanwidth) * dmxdsp(1).Width) + 2
        ready = True
        dynamic_grid()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i, o As Integer
        Dim bgv As Byte
        For o = 0 To 31
            For i = 1 To 16
                bgv = 255 - PRINOREN.DMX_Output_Levels(i + (16 * o))
                ' bgv is 255 only for level 0, and that level is shown white whatever its channel.
                If bgv = 255 Then
                    dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, 255, 255)
                    dmxdsp(i + (16 * o)).Text = PRINOREN.DMX_Output_Levels(i + (16 * o))
                ElseIf PRINOREN.Get_ActiveCount() > i + (16 * o) Then
                    dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(255, bgv, bgv)
                    dmxdsp(i + (16 * o)).Text = PRINOREN.DMX_Output_Levels(i + (16 * o))
                Else
                    dmxdsp(i + (16 * o)).BackColor = Color.FromArgb(bgv, bgv, 255)
                    dmxdsp(i + (16 * o)).Text = PRINOREN.DMX_Output_Levels(i + (16 * o))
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

    ''' <summary>
    ''' Shows the current form height and then its width in two message boxes.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        MsgBox(Me.Height)
        MsgBox(Me.Width)
    End Sub

    Private Sub DMX_Output3_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If ready Then dynamic_grid()
    End Sub
    Private Sub dynamic_grid()
        Dim o, ll, tt As Integer
        For o = 2 To 512 Step 1
            ll = dmxdsp(o - 1).Left + dmxdsp(o - 1).Width
            tt = dmxdsp(o - 1).Top
            If ll + dmxdsp(o).Width > Me.Width - 10 Then
                ll = 0
                tt = tt + dmxdsp(o - 1).Height
            End If
            dmxdsp(o).Left = ll
            dmxdsp(o).Top = tt
        Next
        ' Cuts the height to the last label's top plus 38, which is three 16-pixel heights less
        ' 10. It never makes the form taller.
        If Me.Height > dmxdsp(512).Top + (dmxdsp(512).Height * 3) - 10 Then

            Me.Height = dmxdsp(512).Top + (dmxdsp(512).Height * 3) - 10
        End If
    End Sub
End Class
