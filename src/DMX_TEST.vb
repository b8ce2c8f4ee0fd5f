''' <summary>
''' The DMX Tester: sends one level to one DMX channel through the test flash level, over the
''' scenes. Closing the window puts that channel back to 0.
''' </summary>
Public Class DMX_TEST
    Inherits System.Windows.Forms.Form

    Friend WithEvents test_address As New NumericUpDown
    Friend WithEvents test_level As New NumericUpDown
    ''' <summary>
    ''' The channel now held at the test level. It starts at 1, the address box's minimum, so the
    ''' first address change has a channel to clear.
    ''' </summary>
    Private test_channel As Short = 1

    Public Sub New()
        MyBase.New()
        Me.Text = "DMX Tester"
        Me.Size = New Size(220, 110)
        Dim lbl_address As New Label
        lbl_address.Text = "DMX Address"
        lbl_address.Location = New Point(8, 10)
        Dim lbl_level As New Label
        lbl_level.Text = "Level"
        lbl_level.Location = New Point(8, 40)
        test_address.Minimum = 1
        test_address.Maximum = 512
        test_address.Location = New Point(110, 8)
        test_address.Width = 80
        test_level.Minimum = 0
        test_level.Maximum = 255
        test_level.Location = New Point(110, 38)
        test_level.Width = 80
        Me.Controls.AddRange(New Control() {lbl_address, test_address, lbl_level, test_level})
    End Sub

    Private Sub test_address_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles test_address.ValueChanged
        ' The old channel is set back to 0 before test_channel moves, so only one channel stays
        ' lit. For example, going from 5 to 6 at level 100 zeroes 5, then sets 6 to 100.
        PRINOREN.Set_flashlevelTEST(test_channel, 0)
        test_channel = CShort(test_address.Value)
        PRINOREN.Set_flashlevelTEST(test_channel, CShort(test_level.Value))
    End Sub

    Private Sub test_level_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles test_level.ValueChanged
        ' A level change keeps the channel and sends the new value at once, 0 included.
        PRINOREN.Set_flashlevelTEST(test_channel, CShort(test_level.Value))
    End Sub

    Private Sub DMX_TEST_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        PRINOREN.Set_flashlevelTEST(test_channel, 0)
    End Sub
End Class
