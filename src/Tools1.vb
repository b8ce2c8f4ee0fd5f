' Runs a lighting tool window. It loads and saves numbered cue memories, picks random cues on a
' timer, and drives a moving-position effect that writes computed levels to four DMX channels. It
' can also copy or blank scenes, open two helper windows and set the flash level. Most actions
' pass through the shared PRINOREN output object or the LOAD_SCENE_CUE_FILE and
' SAVE_SCENE_CUE_FILE routines. The formloaded flag keeps value-change handlers idle until Load
' has filled the effect's variable list.
Imports System.Math
Public Class Tools1

    ''' <summary>
    ''' Stays False while InitializeComponent sets control values, so ValueChanged handlers do not
    ''' load cues or index into the still-empty program1vars list.
    ''' </summary>
    Private formloaded As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The seven labels show seven consecutive memory numbers starting at the scroll value. For
    ''' example, a value of 10 shows 10 to 16. The Load_memN_X handlers use the same offsets, so
    ''' both must change together.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        lbl_mem1.Text = CStr(VScrollBar1.Value)
        lbl_mem2.Text = CStr(VScrollBar1.Value + 1)
        lbl_mem3.Text = CStr(VScrollBar1.Value + 2)
        lbl_mem4.Text = CStr(VScrollBar1.Value + 3)
        lbl_mem5.Text = CStr(VScrollBar1.Value + 4)
        lbl_mem6.Text = CStr(VScrollBar1.Value + 5)
        lbl_mem7.Text = CStr(VScrollBar1.Value + 6)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Saves to the slot chosen in mem_location, not the scrolled slots. The first argument is
        ' 1 here and 2 in Button12.
        SAVE_SCENE_CUE_FILE(1, "cue_mem", CStr(mem_location.Value), ".txt")
    End Sub

    Private Sub Load_mem1_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem1_X.Click
        ' Loads the memory whose number lbl_mem1 shows. The siblings below add offsets 1 to 6 to
        ' match lbl_mem2 to lbl_mem7.
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value), True, ".txt")
    End Sub

    Private Sub Load_mem2_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem2_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 1), True, ".txt")
    End Sub

    Private Sub Load_mem3_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem3_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 2), True, ".txt")
    End Sub

    Private Sub Load_mem4_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem4_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 3), True, ".txt")
    End Sub

    Private Sub Load_mem5_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem5_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 4), True, ".txt")
    End Sub

    Private Sub Load_mem6_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem6_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 5), True, ".txt")
    End Sub

    Private Sub Load_mem7_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Load_mem7_X.Click
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(VScrollBar1.Value + 6), True, ".txt")
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        SAVE_SCENE_CUE_FILE(2, "cue_mem", CStr(mem_location.Value), ".txt")
    End Sub
    'rapid mem load
    Private Sub mem_rapid_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mem_rapid.ValueChanged
        ' Without this guard, the designer setting mem_rapid's initial value would load a cue at
        ' startup.
        If formloaded Then
            LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(mem_rapid.Value), True, ".txt")
        End If
    End Sub
    'random cue load
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Toggles the random-cue timer and shows its state by colour: green while running, coral
        ' while stopped.
        If tmr_randcue.Enabled = True Then
            tmr_randcue.Enabled = False
            Button9.BackColor = Color.LightCoral
        Else : tmr_randcue.Enabled = True
            Button9.BackColor = Color.LightGreen
        End If
    End Sub


    Private Sub tmr_randcue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_randcue.Tick
        ' Random.Next excludes its upper bound, so adding 1 makes mem_rapid's value reachable.
        ' With mem_rapid at 10, cues 1 to 10 can be picked.
        LOAD_SCENE_CUE_FILE(1, "cue_mem", CStr(myRand.Next(1, CInt(mem_rapid.Value) + 1)), True, ".txt")
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        MsgBox("Random opens random cues from 1-> (rapid_indicator), with a delay in (ms) as selected.")
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        tmr_randcue.Interval = CInt(NumericUpDown1.Value)
    End Sub

    Private Sub Tools1_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.Hide()
    End Sub

    Private Sub Tools1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list must be filled before formloaded is set, because the option handlers write to
        ' fixed indexes 5 to 8.
        effect1_init()
        formloaded = True
    End Sub

#Region "EFFECT1 - circle"
    ''' <summary>
    ''' Stores the effect state by position. Index 0 is the phase, 1 and 2 the centre, 3 and 4 the
    ''' radii, 5 to 8 the DMX channels, 9 the mirror switch and 10 the phase step. effect1 reads it
    ''' only by these indexes.
    ''' </summary>
    Dim program1vars As New ArrayList
    Private Sub effect1_init()
        program1vars.Add(New Double = 0) 'timer
        program1vars.Add(New Integer = 0) 'x_midpoint
        program1vars.Add(New Integer = 0) 'y_midpoint
        program1vars.Add(New Integer = 0) 'x_radius
        program1vars.Add(New Integer = 0) 'y_radius
        ' These lines overwrite the slots by index once they exist, so the order of the Add calls
        ' fixes what each index means.
        program1vars(1) = 120 : program1vars(2) = 127 : program1vars(3) = 120 : program1vars(4) = 135
        program1vars.Add(New Short = 0) 'x_option1
        program1vars.Add(New Short = 0) 'y_option1
        program1vars.Add(New Short = 0) 'x_option2
        program1vars.Add(New Short = 0) 'y_option2
        program1vars.Add(New Boolean) 'direction_opp
        program1vars.Add(New Double = 0.1) 'resolution
        program1vars(5) = 4
        program1vars(6) = 5
        program1vars(7) = 20
        program1vars(8) = 21
        program1vars(9) = True
        program1vars(10) = 0.1
    End Sub
    ''' <summary>
    ''' Each call advances the phase and derives x = xmid + xrad·sin t and y = ymid + yrad·sin t·cos
    ''' t. With the defaults, t = π/2 gives x = 240 and y = 127. At t = π/4, y = 127 + 135·0.5 =
    ''' 194.5, which CInt rounds to 194.
    ''' </summary>
    Private Sub effect1(ByRef PVAR As ArrayList, ByRef DMXoutput As DMX_Data)
        On Error Resume Next
        Dim px, py As Integer
        PVAR(0) += PVAR(10)
        px = CInt(PVAR(1) + (PVAR(3) * Sin(PVAR(0))))
        py = CInt(PVAR(2) + (PVAR(4) * Sin(PVAR(0))) * Cos(PVAR(0)))

        ' Keeps x within 255 by shrinking the radius and moving the centre down. This writes back
        ' into PVAR, so the smaller path persists for later ticks.
        While px > 255
            PVAR(3) -= 1
            PVAR(1) -= 2
            px = CInt(PVAR(1) + (PVAR(3) * Sin(PVAR(0))))
        End While
        While py > 255
            PVAR(4) -= 1
            PVAR(2) -= 2
            py = CInt(PVAR(2) + (PVAR(4) * Sin(PVAR(0))) * Cos(PVAR(0)))
        End While

        ' A negative value raises the centre by the shortfall and recomputes once. The change is
        ' stored, so the path stays shifted.
        If px < 0 Then
            PVAR(1) += CInt(px * -1)
            px = CInt(PVAR(1) + (PVAR(3) * Sin(PVAR(0))))
        End If
        If py < 0 Then
            PVAR(2) += CInt(py * -1)
            py = CInt(PVAR(2) + (PVAR(4) * Sin(PVAR(0))) * Cos(PVAR(0)))
        End If

        ' Sends the computed positions to the channels held in slots 5 and 6.
        DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(5)), px, False)
        DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(6)), py, True)

        ' When slot 9 is True, the second channel pair gets the mirror image: x = 40 is sent as
        ' 215.
        If PVAR(9) Then
            DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(7)), 255 - px, False)
            DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(8)), 255 - py, True)
        Else : DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(7)), px, False)
            DMXoutput.Set_flashlevelTEST_program(CShort(PVAR(8)), py, True)
        End If
    End Sub

#End Region

    Private Sub Tmr_Effect1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmr_Effect1.Tick
        ' Each tick advances the effect by one step of slot 10, so the timer interval and the step
        ' together set the speed.
        effect1(program1vars, PRINOREN)
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        ' Key code 13 is Enter. A timer interval must be positive, so values below 1 are ignored.
        ' CInt rounds, so "12.7" gives 13 ms.
        If e.KeyValue = 13 Then
            Dim speed As Single
            If Single.TryParse(TextBox1.Text, speed) AndAlso speed >= 1 Then
                Tmr_Effect1.Interval = CInt(speed)
            End If
        End If
    End Sub

    Private Sub cmd_ef1_start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ef1_start.Click
        Tmr_Effect1.Enabled = True
    End Sub

    Private Sub cmd_ef1_stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ef1_stop.Click
        Tmr_Effect1.Enabled = False
    End Sub

    Private Sub Tools1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Clears flash and program levels when the window closes, so effect output does not stay
        ' on the rig.
        PRINOREN.Set_flashlevelRESET()
        PRINOREN.Set_flashlevelRESET_program()
        PRINOREN.Set_flashlevel(1, 0)
    End Sub

    Private Sub effect1_option1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles effect1_option1.ValueChanged
        If formloaded Then
            ' Changes the channel for the x output. The next effect tick picks it up through slot
            ' 5.
            program1vars(5) = effect1_option1.Value
        End If
    End Sub
    Private Sub effect1_option2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles effect1_option2.ValueChanged
        If formloaded Then
            program1vars(6) = effect1_option2.Value
        End If
    End Sub
    Private Sub effect1_option3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles effect1_option3.ValueChanged
        If formloaded Then
            program1vars(7) = effect1_option3.Value
        End If
    End Sub
    Private Sub effect1_option4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles effect1_option4.ValueChanged
        If formloaded Then
            program1vars(8) = effect1_option4.Value
        End If
    End Sub

    Private Sub Cmd_copy_scene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_copy_scene.Click
        ' List indexes are zero-based and scenes start at 1, so the first item is scene 1. With no
        ' selection, SelectedIndex is -1, which passes 0.
        PRINOREN.COPYscene(CByte(ListBox1.SelectedIndex + 1), CByte(ListBox2.SelectedIndex + 1))
    End Sub

    Private Sub Cmd_Blank_Scene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Blank_Scene.Click
        Dim shortpointer As Short
        ' Sets every one of the 512 DMX channels of the selected target scene to 0.
        For shortpointer = 1 To 512
            PRINOREN.Setlevel_ChannelDMX(CByte(ListBox2.SelectedIndex + 1), shortpointer, 0)
        Next
    End Sub
    Private Sub Btn_CLI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CLI.Click
        ' Showing a closed, disposed form throws. The Catch then creates a fresh instance and
        ' stores it in the shared variable.
        Try
            FRM_RAW_COMMANDS.Show() : FRM_RAW_COMMANDS.Select()
        Catch
            FRM_RAW_COMMANDS = New RAW_commands
            FRM_RAW_COMMANDS.Show() : FRM_RAW_COMMANDS.Select()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            FRM_DMXTESTER.Show() : FRM_DMXTESTER.Select()
        Catch
            FRM_DMXTESTER = New DMX_TEST
            FRM_DMXTESTER.Show() : FRM_DMXTESTER.Select()
        End Try
    End Sub

    Private Sub flashlevel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flashlevel.ValueChanged
        ' CByte limits the level to 0–255. A larger value raises an OverflowException.
        PRINOREN.Flashlevel = CByte(flashlevel.Value)
    End Sub
End Class
