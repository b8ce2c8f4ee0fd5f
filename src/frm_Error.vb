''' <summary>
''' The error log window. It lists every entry of LoggedErrors, one a line, adding those logged
''' since it last showed. Log_Error creates it once and reuses it, so closing only hides it.
''' </summary>
Public Class frm_Error
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_errors As New TextBox
    Private entries_shown As Integer

    Public Sub New()
        MyBase.New()
        Me.Text = "Logged Errors"
        Me.Size = New Size(600, 300)
        txt_errors.Multiline = True
        txt_errors.ReadOnly = True
        txt_errors.ScrollBars = ScrollBars.Both
        txt_errors.WordWrap = False
        txt_errors.Dock = DockStyle.Fill
        Me.Controls.Add(txt_errors)
    End Sub

    ''' <summary>
    ''' Log_Error also runs on worker threads, so the window is shown on the main window's thread.
    ''' </summary>
    Public Shadows Sub Show()
        If FRM_MAIN IsNot Nothing AndAlso FRM_MAIN.IsHandleCreated AndAlso FRM_MAIN.InvokeRequired Then
            FRM_MAIN.BeginInvoke(New MethodInvoker(AddressOf Show))
            Exit Sub
        End If
        Dim entries() As Object = LoggedErrors.ToArray()
        If entries.Length < entries_shown Then
            txt_errors.Clear()
            entries_shown = 0
        End If
        For i As Integer = entries_shown To entries.Length - 1
            txt_errors.AppendText(entries(i) & vbCrLf)
        Next
        entries_shown = entries.Length
        MyBase.Show()
        Me.Activate()
    End Sub

    Private Sub frm_Error_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
