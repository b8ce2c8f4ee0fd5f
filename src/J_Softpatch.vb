''' <summary>
''' Shows and edits a channel patch table held by Shared_Stuff.PRINOREN as a 7-column by 16-row grid
''' of numbered labels and spin boxes. Changing Softpatch_StartPage, or moving the mouse over the
''' form, refills the grid from the table for the chosen page. Only after such a refill are spin box
''' edits written back to the table.
''' </summary>
Public Class J_Softpatch
    Private numx, numy As Byte
    ''' <summary>
    ''' Starts False, so ValueChanged events raised while the grid is built or refilled are ignored.
    ''' </summary>
    Private editabled As Boolean = False
    ''' <summary>
    ''' Index 0 stays unused, and slots 1 to 112 hold the grid.
    ''' </summary>
    Dim chanmaplbl(0 To 120) As Label
    Dim chanmap(0 To 120) As NumericUpDown

    Private Sub J_Softpatch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        JS_init(16, 7)
    End Sub

    Private Sub JS_init(ByVal N_X As Byte, ByVal N_Y As Byte)
        Dim id As Short

        For i As Int16 = 0 To N_Y - 1
            For y As Int16 = 0 To N_X - 1
                ' id is incremented before use, so ids run from 1 to 112, filling each column top
                ' to bottom before moving right.
                id += 1
                chanmaplbl(id) = New Label
                With chanmaplbl(id)
                    .Location = New Point(0, 0)
                    .Left += i * 65
                    .Top += y * 24
                    .Name = "softchlbl1"
                    .Size = New Size(24, 16)
                    .Text = id
                    .TextAlign = ContentAlignment.BottomRight
                    .Tag = id
                End With
                Me.Controls.Add(chanmaplbl(id))

                chanmap(id) = New NumericUpDown
                With chanmap(id)
                    .Location = New Point(24, 0)
                    .Left += i * 65
                    .Top += y * 24
                    .Maximum = 513
                    .Minimum = 1
                    .Size = New Size(40, 20)
                    .Value = id
                    .TabIndex = id + 1
                    .Tag = id
                End With
                Me.Controls.Add(chanmap(id))
                AddHandler chanmap(id).ValueChanged, AddressOf softchval1_ValueChanged

            Next
        Next
    End Sub

    Private Sub softchval1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If editabled = False Then
            Exit Sub
        End If
        Dim tempBox As NumericUpDown = sender
        ' The target channel is (page - 1) * 16 + Tag, so page 2 and box 5 give channel 21.
        Shared_Stuff.PRINOREN.Set_dmx_softpatch((Softpatch_StartPage.Value - 1) * 16 + tempBox.Tag, tempBox.Value)
        Me.Text = "Soft Patch:" & (Softpatch_StartPage.Value - 1) * 16 + tempBox.Tag & " -> " & tempBox.Value
    End Sub

    Private Sub Softpatch_StartPage_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Softpatch_StartPage.Scroll
        editabled = False
        For k As Int16 = 0 To 111
            ' This uses the same mapping as the write path, because k + page * 16 - 15 equals (k +
            ' 1) + (page - 1) * 16.
            chanmaplbl(k + 1).Text = k + (Softpatch_StartPage.Value * 16) - 15
            chanmap(k + 1).Value = Shared_Stuff.PRINOREN.DMX_CHAN_PATCH(k + (Softpatch_StartPage.Value * 16) - 15)
        Next
        editabled = True
    End Sub

    Private Sub J_Softpatch_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Every mouse move refills all 112 boxes and enables editing.
        Softpatch_StartPage_Scroll(sender, e)
    End Sub
End Class
