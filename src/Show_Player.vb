' Runs a show's cue list in a Windows form. Each cue is a top-level node of Tree_Cues whose Tag
' holds "id|duration|description|file", and that Tag is what saving, editing and scene loading all
' read. The playlist is read from and written to Show_Playlist.txt under Shared_Stuff.SHOWFOLDER,
' and each tree edit turns on the Label3 change notice until a successful save clears it. The
' add/edit panel (GroupBox5) shares the actionedit flag with the OK and capture buttons, which
' store scene slots 1 to 4 into a cue file, while the Load-to buttons send the selected cue's file
' to a slot. Two tick handlers keep a clock, a pausable stopwatch and the fader, blackout and slot
' displays in step with the Shared_Stuff.PRINOREN state.
Imports System.IO

Public Class Show_Player

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Adds five sample cues at the end of the tree; each node's Text is the readable "id -
        ' duration - description" form and its Tag is the pipe form that the save, edit and load
        ' handlers split.
        Tree_Cues.Nodes.Add("1 - 04:23 - Curtain Up")
        Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = "1|04:23|Curtain Up|cue1.txt"

        Tree_Cues.Nodes.Add("2 - 01:23 - Curtain Up")
        Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = "2|01:23|Curtain Up|cue2.txt"

        Tree_Cues.Nodes.Add("3 - 02:23 - Curtain Up")
        Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = "3|02:23|Curtain Up|cue3.txt"

        Tree_Cues.Nodes.Add("4 - 05:23 - Curtain Up")
        Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = "4|05:23|Curtain Up|cue4.txt"

        Tree_Cues.Nodes.Add("50 - 09:13 - Blackout")
        Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = "50|09:13|Blackout|cue50.txt"

    End Sub


    Private Sub Tree_Cues_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree_Cues.AfterSelect

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Any error, such as there being no selected node, jumps to L0 and the click does nothing.
        On Error GoTo L0

        Dim myNode As TreeNode
        Dim idx As Integer
        myNode = Tree_Cues.SelectedNode
        idx = Tree_Cues.SelectedNode.Index
        ' Index 0 is already the top, so there is nowhere to move it.
        If idx < 1 Then Exit Sub
        Tree_Cues.SelectedNode.Remove()
        ' The node is removed and then reinserted one slot higher; it is reselected afterwards so
        ' the user can keep pressing the button.
        Tree_Cues.Nodes.Insert(idx - 1, myNode)
        Tree_Cues.SelectedNode = myNode
        unsaved_notice_on()

L0:
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        On Error GoTo L0

        Dim myNode As TreeNode
        Dim idx As Integer
        myNode = Tree_Cues.SelectedNode
        idx = Tree_Cues.SelectedNode.Index
        ' The last node cannot move down. After Remove the tree is one node shorter, so inserting
        ' at idx + 1 is still in range: with 5 nodes and idx 3, the node is reinserted at index 4,
        ' the new end.
        If idx >= Tree_Cues.GetNodeCount(False) - 1 Then Exit Sub
        Tree_Cues.SelectedNode.Remove()
        Tree_Cues.Nodes.Insert(idx + 1, myNode)
        Tree_Cues.SelectedNode = myNode
        unsaved_notice_on()
L0:
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Setting Sorted to True sorts the nodes once by their Text as strings, so a "10 - ..."
        ' node lands before "2 - ...". Turning it off again keeps that order but stops later
        ' additions from being auto-sorted.
        Tree_Cues.Sorted = True
        Tree_Cues.Sorted = False
        unsaved_notice_on()
    End Sub

    Private Sub Display_Clock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Clock.Tick
        Lbl_Clock.Text = Ticks2Time(Now)
        ' A start of 0 means the stopwatch has never been started.
        If SWMark_Start = 0 Then
            lbl_SWmark.Text = "00:00:00:000"
        ElseIf SWMark_Pause = 0 Then
            ' Running: subtracting the start ticks from Now leaves a DateTime whose time of day is
            ' the elapsed time.
            lbl_SWmark.Text = Me.Ticks2Time(Now.AddTicks(SWMark_Start * -1))
        Else
            ' Paused: Now minus the pause ticks is the time spent paused so far, and subtracting
            ' it as well gives Pause - Start, so the display stays frozen. Example: start at 100 s
            ' and pause at 160 s; at 200 s the value is 200 - 100 - 40 = 60 s.
            lbl_SWmark.Text = Me.Ticks2Time(Now.AddTicks(SWMark_Start * -1 - Now.AddTicks(SWMark_Pause * -1).Ticks))
        End If
    End Sub
    ''' <summary>
    ''' Only the time-of-day part is used; the date is dropped. Example: 09:05:03.042 becomes
    ''' "09:05:03:042". Elapsed spans of 24 hours or more wrap around.
    ''' </summary>
    Public Function Ticks2Time(ByVal Time1 As DateTime) As String
        'New Function,  takes a date and converts it to string "00:00:00:000"
        Dim s_time(6) As String
        s_time(0) = Time1.TimeOfDay.Hours.ToString.PadLeft(2, "0"c)
        s_time(1) = ":"
        s_time(2) = Time1.TimeOfDay.Minutes.ToString.PadLeft(2, "0"c)
        s_time(3) = ":"
        s_time(4) = Time1.TimeOfDay.Seconds.ToString.PadLeft(2, "0"c)
        s_time(5) = ":"
        s_time(6) = Time1.TimeOfDay.Milliseconds.ToString.PadLeft(3, "0"c)
        Return String.Concat(s_time)
    End Function
    ''' <summary>
    ''' Whether the edit panel is currently shown; Cmd_Edit_Click is the only code that reads or
    ''' changes it.
    ''' </summary>
    Dim edit_enabled As Boolean = False
    Private Sub Cmd_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Edit.Click
        Dim i As Short
        ' i starts as the panel width on both branches, so opening and closing move the form edge
        ' by the same number of pixels.
        i = CShort(Group_Edit.Width)
        If edit_enabled Then GoTo No
        ' MaximumSize must be raised before the form widens, or the width could not grow past the
        ' limit set in Show_Player_Load.
        Me.MaximumSize = New System.Drawing.Size(Me.Width + i, 1000)
        ' The width changes one pixel at a time, which slides the edit panel into view.
        Do While i > 0
            Me.Width += 1
            i -= 1S
        Loop
        Group_Edit.Enabled = True
        edit_enabled = True
        Cmd_Edit.Text = "< Edit"
        Exit Sub
No:
        Do While i > 0
            Me.Width -= 1
            i -= 1S
        Loop
        ' Re-clamps the maximum to the narrowed width, so the user cannot drag the panel back
        ' open.
        Me.MaximumSize = New System.Drawing.Size(Me.Width, 1000)
        Group_Edit.Enabled = False
        edit_enabled = False
        Cmd_Edit.Text = "Edit >"
    End Sub

    ''' <summary>
    ''' Stopwatch state in DateTime ticks. 0 means not started or not paused, and
    ''' Display_Clock_Tick, Button9 and Button10 all test for that.
    ''' </summary>
    Dim SWMark_Start As Long = 0
    Dim SWMark_Pause As Long = 0
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If SWMark_Pause = 0 Then
            ' When not paused, this button restarts timing from now.
            SWMark_Start = Now.Ticks
        Else
            ' Resuming moves the start forward by the paused time (Now - Pause), so the elapsed
            ' total carries on where it stopped. Example: start at 100 s, pause at 160 s, resume
            ' at 200 s gives a new start of 140 s, and the display still reads 60 s.
            SWMark_Start = SWMark_Start + Now.AddTicks(SWMark_Pause * -1).Ticks
            SWMark_Pause = 0
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Pausing is ignored until the stopwatch has been started.
        If SWMark_Start = 0 Then Exit Sub
        If SWMark_Pause = 0 Then
            SWMark_Pause = Now.Ticks
        Else
            ' A second press while paused resumes, exactly as Button9 does.
            SWMark_Start = SWMark_Start + Now.AddTicks(SWMark_Pause * -1).Ticks
            SWMark_Pause = 0
        End If
    End Sub

    Dim bpm_time(3) As DateTime
    Dim bpm_num As Byte
    Private Sub CMD_BPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_BPM.Click
        ' Shows the ticks since the previous press. On the first press bpm_time(0) still holds the
        ' default DateTime, whose tick count is 0, so the current tick count is shown instead.
        CMD_BPM.Text = CStr(Now.Ticks - bpm_time(0).Ticks)
        bpm_time(0) = Now
        Exit Sub
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        On Error GoTo L0

        ' Puts the selected cue's duration field (index 1 of the Tag) into the window title; an
        ' error from no selection or a short Tag is skipped.
        Me.Text = CStr(Tree_Cues.SelectedNode.Tag).Split("|"c)(1)
L0:
    End Sub

    ''' <summary>
    ''' Reloads the fader controls from the shared PRINOREN arrays. Chr(64 + n) turns crossfader
    ''' slots 1 and 2 into "A" and "B".
    ''' </summary>
    Sub Fader_gui_refresh()
        Grand_master_bar.Value = CInt(Shared_Stuff.PRINOREN.GrandMaster_Level(1))
        lblcross1.Text = Chr(64 + Shared_Stuff.PRINOREN.DMX_Crossfader_Effect(3))
        lblcross2.Text = Chr(64 + Shared_Stuff.PRINOREN.DMX_Crossfader_Effect(4))
        Cross_master_bar.Value = CInt(Shared_Stuff.PRINOREN.DMX_Crossfader_Effect(0))
    End Sub
    ''' <summary>
    ''' A slot button turns green when that slot's Scene_Level_Master value is 0 and gray otherwise.
    ''' </summary>
    Sub loadto_gui_refresh()
        If Shared_Stuff.PRINOREN.Scene_Level_Master(1) = 0 Then LoadtoA.BackColor = Color.LightGreen Else LoadtoA.BackColor = Color.LightGray
        If Shared_Stuff.PRINOREN.Scene_Level_Master(2) = 0 Then LoadtoB.BackColor = Color.LightGreen Else LoadtoB.BackColor = Color.LightGray
        If Shared_Stuff.PRINOREN.Scene_Level_Master(3) = 0 Then LoadtoC.BackColor = Color.LightGreen Else LoadtoC.BackColor = Color.LightGray
        If Shared_Stuff.PRINOREN.Scene_Level_Master(4) = 0 Then LoadtoD.BackColor = Color.LightGreen Else LoadtoD.BackColor = Color.LightGray
    End Sub
    Private Sub Grand_master_bar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grand_master_bar.Scroll

        ' Pushes the new level to the shared state, then redraws from that state, so the bar shows
        ' what the shared side holds.
        Shared_Stuff.PRINOREN.SetGrandMasterlevel_fromGUI(CType(Grand_master_bar.Value, Byte))
        Fader_gui_refresh()
    End Sub

    Private Sub Cross_master_bar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cross_master_bar.Scroll
        ' Only the crossfade level changes; the two current slot values (elements 3 and 4) are
        ' passed back unchanged.
        Shared_Stuff.PRINOREN.SetScenecrossfadelevel_fromGUI(CType(Cross_master_bar.Value, Byte), Shared_Stuff.PRINOREN.DMX_Crossfader_Effect(3), Shared_Stuff.PRINOREN.DMX_Crossfader_Effect(4))
        Fader_gui_refresh()
    End Sub

    ''' <summary>
    ''' Periodic resync, so changes made outside this form also show here.
    ''' </summary>
    Private Sub Tmr_Gui_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmr_Gui.Tick
        Fader_gui_refresh()
        Gui_blackoutbtn_refresh()
        loadto_gui_refresh()

    End Sub

    Private Sub btn_blackout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_blackout.Click
        ' Flips the blackout state based on the current value of DMX_BLACKOUT(1).
        If Shared_Stuff.PRINOREN.DMX_BLACKOUT(1) = True Then Shared_Stuff.PRINOREN.BLACKOUT_SET(False) Else Shared_Stuff.PRINOREN.BLACKOUT_SET(True)
        Gui_blackoutbtn_refresh()
    End Sub

    Private Sub Gui_blackoutbtn_refresh()
        If Shared_Stuff.PRINOREN.DMX_BLACKOUT(1) = True Then
            btn_blackout.Checked = True
            btn_blackout.BackColor = Color.Red
        Else
            btn_blackout.Checked = False
            btn_blackout.BackColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Label3 is the unsaved-changes indicator. The tree-edit handlers set it, and only a
    ''' successful save clears it.
    ''' </summary>
    Private Sub unsaved_notice_on()
        Label3.Enabled = True
        Label3.Text = "New Changes"
    End Sub
    Private Sub unsaved_notice_off()
        Label3.Enabled = False
        Label3.Text = "OK"
    End Sub

    Private Sub cmd_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_save.Click
        Try
            If Directory.Exists(Shared_Stuff.SHOWFOLDER) = False Then Directory.CreateDirectory(Shared_Stuff.SHOWFOLDER)
            ' Writes one line per top-level node. The line is the node's Tag, so each line has the
            ' form "id|duration|description|file".
            Dim sw As StreamWriter = File.CreateText(Shared_Stuff.SHOWFOLDER & "\" & "Show_Playlist.txt")
            Dim i As Short
            ' With an empty tree the upper bound is -1, so the loop does not run and an empty file
            ' is written.
            For i = 0 To CShort(Tree_Cues.GetNodeCount(False) - 1)
                sw.WriteLine(Tree_Cues.Nodes(i).Tag)
            Next
            sw.Flush()
            sw.Close()
            unsaved_notice_off()
        Catch ex As Exception
            ' On failure the error is logged and reported, and the change notice stays on.
            Shared_Stuff.Log_Error(ex.Message, "Show_Player", "cmd_save_Click", False)
            MsgBox("Save failed")
        End Try
    End Sub

    Private Sub Show_Player_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with the form narrowed to just left of the edit panel, with its width fixed and
        ' only its height adjustable between 500 and 1000.
        Me.Width = Group_Edit.Left + 8
        Me.MaximumSize = New System.Drawing.Size(Me.Width, 1000)
        Me.MinimumSize = New System.Drawing.Size(Me.Width, 500)
        ' Loads the saved playlist as the form opens.
        Button17_Click(sender, e)


        GroupBox5.Visible = False
        ' The add/edit panel starts hidden and sits over GroupBox2, appearing only while a cue is
        ' being added or edited.
        GroupBox5.Top = GroupBox2.Top
        GroupBox5.BringToFront()

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        On Error GoTo L0
        ' The confirmation defaults to No; with no selected node the error jump skips everything.
        If MsgBox("Delete " & Tree_Cues.SelectedNode.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes Then
            Tree_Cues.SelectedNode.Remove()
            unsaved_notice_on()
        End If
L0:
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the panel in add mode. cueid is not reset, so cuefile keeps the name derived from
        ' the last id.
        GroupBox4.Enabled = False
        GroupBox5.Visible = True
        GroupBox5.Text = "Add Cue:"
        actionedit = False
        cuedesc.Text = ""
        cueduration.Text = "00:00"
    End Sub
    ''' <summary>
    ''' True while the panel is editing an existing cue. Button3 uses it to choose between replacing
    ''' and appending, and the capture buttons use it to skip the overwrite prompt.
    ''' </summary>
    Dim actionedit As Boolean = False
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error GoTo L0
        Dim tmp As String
        tmp = CStr(Tree_Cues.SelectedNode.Tag)
        ' Setting cueid fires cueid_ValueChanged, which rewrites cuefile. For that reason the
        ' stored file name is restored only after this line. A malformed Tag raises an error here,
        ' and the panel stays closed.
        cueid.Value = CType(tmp.Split("|"c)(0), Decimal)
        cueduration.Text = tmp.Split("|"c)(1)
        cuedesc.Text = tmp.Split("|"c)(2)
        cuefile.Text = tmp.Split("|"c)(3)
        GroupBox4.Enabled = False
        GroupBox5.Visible = True
        GroupBox5.Text = "Edit Selected Cue:"
        actionedit = True
L0:
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If actionedit Then
            actionedit = False
            ' Edit mode replaces both the Tag and the Text of the selected node, keeping the two
            ' formats in step.
            Tree_Cues.SelectedNode.Tag = cueid.Value & "|" & cueduration.Text & "|" & cuedesc.Text & "|" & cuefile.Text
            Tree_Cues.SelectedNode.Text = cueid.Value & " - " & cueduration.Text & " - " & cuedesc.Text
        Else
            ' Add mode appends the new cue at the end of the tree.
            Tree_Cues.Nodes.Add(cueid.Value & " - " & cueduration.Text & " - " & cuedesc.Text)
            Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = cueid.Value & "|" & cueduration.Text & "|" & cuedesc.Text & "|" & cuefile.Text
        End If
        unsaved_notice_on()

        Tree_Cues.Enabled = True
        GroupBox4.Enabled = True
        GroupBox5.Visible = False
        GroupBox5.Text = ""
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Cancel closes the panel without touching the tree or the change notice.
        Tree_Cues.Enabled = True
        GroupBox4.Enabled = True
        GroupBox5.Visible = False
        GroupBox5.Text = ""
    End Sub

    Private Sub cueid_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cueid.ValueChanged
        ' Derives the cue file name from the id; for example, 7 gives "c7.txt".
        cuefile.Text = "c" & cueid.Value & ".txt"
    End Sub

    Private Sub cmd_capA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_capA.Click
        ' While editing, the capture overwrites the cue's file without asking. While adding, an
        ' existing file needs confirmation, which defaults to No.
        If actionedit Then
            Shared_Stuff.SAVE_SCENE_CUE_FILE(1, cuefile.Text, "", "")
        ElseIf Shared_Stuff.Check_if_file_exists(cuefile.Text) Then
            If MsgBox("Overwrite Existing CUE " & cuefile.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes Then
                Shared_Stuff.SAVE_SCENE_CUE_FILE(1, cuefile.Text, "", "")
            End If
        Else
            Shared_Stuff.SAVE_SCENE_CUE_FILE(1, cuefile.Text, "", "")
        End If
    End Sub

    Private Sub cmd_capB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_capB.Click
        If actionedit Then
            Shared_Stuff.SAVE_SCENE_CUE_FILE(2, cuefile.Text, "", "")
        ElseIf Shared_Stuff.Check_if_file_exists(cuefile.Text) Then
            If MsgBox("Overwrite Existing CUE " & cuefile.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes Then
                Shared_Stuff.SAVE_SCENE_CUE_FILE(2, cuefile.Text, "", "")
            End If
        Else
            Shared_Stuff.SAVE_SCENE_CUE_FILE(2, cuefile.Text, "", "")
        End If
    End Sub

    Private Sub cmd_capC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_capC.Click
        If actionedit Then
            Shared_Stuff.SAVE_SCENE_CUE_FILE(3, cuefile.Text, "", "")
        ElseIf Shared_Stuff.Check_if_file_exists(cuefile.Text) Then
            If MsgBox("Overwrite Existing CUE " & cuefile.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes Then
                Shared_Stuff.SAVE_SCENE_CUE_FILE(3, cuefile.Text, "", "")
            End If
        Else
            Shared_Stuff.SAVE_SCENE_CUE_FILE(3, cuefile.Text, "", "")
        End If
    End Sub

    Private Sub cmd_capD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_capD.Click
        If actionedit Then
            Shared_Stuff.SAVE_SCENE_CUE_FILE(4, cuefile.Text, "", "")
        ElseIf Shared_Stuff.Check_if_file_exists(cuefile.Text) Then
            If MsgBox("Overwrite Existing CUE " & cuefile.Text, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes Then
                Shared_Stuff.SAVE_SCENE_CUE_FILE(4, cuefile.Text, "", "")
            End If
        Else
            Shared_Stuff.SAVE_SCENE_CUE_FILE(4, cuefile.Text, "", "")
        End If
    End Sub

    Private Sub LoadtoA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadtoA.Click
        On Error GoTo L0
        Dim tmp As String
        tmp = CStr(Tree_Cues.SelectedNode.Tag)
        ' Sends the fourth Tag field, the cue file, to slot 1; errors from no selection or a short
        ' Tag are swallowed.
        Shared_Stuff.LOAD_SCENE_CUE_FILE(1, tmp.Split("|"c)(3), "", False, "")
L0:
    End Sub

    Private Sub LoadtoB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadtoB.Click
        On Error GoTo L0
        Dim tmp As String
        tmp = CStr(Tree_Cues.SelectedNode.Tag)
        ' Same as LoadtoA, but for slot 2.
        Shared_Stuff.LOAD_SCENE_CUE_FILE(2, tmp.Split("|"c)(3), "", False, "")
L0:

    End Sub

    Private Sub LoadtoC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadtoC.Click
        On Error GoTo L0
        Dim tmp As String
        tmp = CStr(Tree_Cues.SelectedNode.Tag)
        ' Same as LoadtoA, but for slot 3.
        Shared_Stuff.LOAD_SCENE_CUE_FILE(3, tmp.Split("|"c)(3), "", False, "")
L0:

    End Sub

    Private Sub LoadtoD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadtoD.Click
        On Error GoTo L0
        Dim tmp As String
        tmp = CStr(Tree_Cues.SelectedNode.Tag)
        ' Same as LoadtoA, but for slot 4.
        Shared_Stuff.LOAD_SCENE_CUE_FILE(4, tmp.Split("|"c)(3), "", False, "")
L0:
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Try
            Dim tmp As String
            ' A missing file or a read error is swallowed by the empty Catch, leaving the tree as
            ' it was.
            Dim sr As StreamReader = File.OpenText(Shared_Stuff.SHOWFOLDER & "\" & "Show_Playlist.txt")
            tmp = sr.ReadLine
            ' Nodes are appended to whatever the tree already holds. Their Text is the raw pipe
            ' line, not the " - " form used by the add and edit handlers.
            Tree_Cues.Nodes.Add(tmp)
            Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = tmp
            While tmp IsNot Nothing
                tmp = sr.ReadLine
                ' In VB, Nothing compares equal to "", so this test skips both blank lines and the
                ' end-of-file read.
                If tmp = "" Then
                Else
                    Tree_Cues.Nodes.Add(tmp)
                    Tree_Cues.Nodes(Tree_Cues.GetNodeCount(False) - 1).Tag = tmp
                End If
            End While
            sr.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
