''' <summary>
''' Sends single DMX channel levels typed as "channel=value" to one of two outputs, chosen by
''' RadioButton1. Each entry is logged in ListBox1. Button2 sets all 512 levels of the selected
''' output to zero, recalculates the output and sends it only when autosend is on.
''' </summary>
Public Class RAW_commands


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            Dim channel As Short
            Dim setpoint As Byte
            Dim setpointORG As Byte
            ' The channel is the text before the first "=". If there is no "=", Substring throws
            ' and the message goes into the log.
            channel = CShort(TXT_input.Text.Substring(0, TXT_input.Text.IndexOf("=")))
            ' A value outside 0–255 fails CByte and is logged instead of sent.
            setpoint = CByte(TXT_input.Text.Substring(TXT_input.Text.IndexOf("=") + 1))
            setpointORG = setpoint
            If check_percent.Checked Then
                ' The percentage is scaled to 0–255. For example, 50 gives 127.5, which rounds to
                ' 128. Values over 100 overflow the Byte and are logged.
                setpoint = CType(setpoint / 100 * 255, Byte)
            End If

            If RadioButton1.Checked Then
                PRINOREN.Setlevel_ChannelDMX(1, channel, setpoint)
            Else
                PRINOREN.Setlevel_ChannelDMX(2, channel, setpoint)
            End If


            If check_percent.Checked Then
                ListBox1.Items.Add(channel & "<=" & setpointORG & "%")
            Else
                ListBox1.Items.Add(channel & "<=" & setpoint)
            End If


                TXT_input.Text = ""
                TXT_input.Focus()
                ' Selecting the newest entry keeps the log scrolled to the bottom.
                ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        Catch ex As Exception
            ListBox1.Items.Add(ex.Message)
        End Try

    End Sub

    Private Sub TXT_input_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_input.KeyUp
        If e.KeyValue = Keys.Enter Then
            ' Pressing Enter in the input box sends the entry, just like clicking Button1.
            Button1_Click(sender, e)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim count As Short
        If RadioButton1.Checked Then
            For count = 1 To 512
                PRINOREN.Scene_Levels(1, count) = 0
            Next

        Else
             For count = 1 To 512
                PRINOREN.Scene_Levels(2, count) = 0
            Next

        End If

        ' The output is recalculated after clearing, and then sent only if autosend is enabled.
        PRINOREN.output_calc()
        If PRINOREN.GET_DMX_autosend() Then
            PRINOREN.SEND_DMX()
        End If
    End Sub
End Class
