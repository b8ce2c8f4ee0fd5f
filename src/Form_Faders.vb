''' <summary>
''' Shows one scene's channel levels as a bank of vertical faders, plus a scene master and a grand
''' master fader, and passes every fader move, flash press, caption edit and blackout toggle to
''' PRINOREN. Load builds 16 channel strips at run time, and Loadto32 adds 16 more. The S_StartPage
''' scrollbar picks the first soft channel shown (StartCount), and its width decides how many strips
''' are visible (EndCount). Input handlers write only to PRINOREN and then call Timer_reload, which,
''' like each Tmr_Faders tick, reads the levels back and redraws every visible strip, so the
''' controls always show PRINOREN's state rather than their own. setThisSceneIndex must be called
''' before the form loads, since Load uses the scene index for the title and the master button.
''' </summary>
Public Class Form_Faders
    ''' <summary>
    ''' Last APP_MINIMIZED value acted on, so the form is hidden or shown only when that value
    ''' changes.
    ''' </summary>
    Private lAPP_MINIMIZED As Boolean
    ''' <summary>
    ''' Stays False until both strip sets exist, so S_StartPage_Resize sets EndCount but leaves the
    ''' scrollbar alone during the first build.
    ''' </summary>
    Private Initialized As Boolean = False
    ''' <summary>
    ''' Scene number used to index PRINOREN's scene arrays. 1 gives the letter "A" via Chr(64 + 1).
    ''' </summary>
    Dim ThisSceneIndex As Integer = 1
    ''' <summary>
    ''' Number of channel strips built so far. It is also the next free index in the Chan arrays and
    ''' is capped at 32.
    ''' </summary>
    Dim ChanCount As Integer = 0
    ''' <summary>
    ''' One-based soft channel shown on strip 0. Strip i shows channel StartCount + i.
    ''' </summary>
    Dim StartCount As Integer = 1
    ''' <summary>
    ''' Number of strips currently visible, derived from the scrollbar width and capped at
    ''' ChanCount.
    ''' </summary>
    Dim EndCount As Integer = 1

    Dim Chanlbl(32) As TextBox
    Dim Chantxt255(32) As Label
    Dim Chantxt100(32) As Label
    Dim ChanFader(32) As TrackBar
    Dim ChanMAPlbl(32) As Label
    Dim ChanBtn(32) As Button

    Dim SChanlbl(2) As TextBox
    Dim SChantxt255(2) As Label
    Dim SChantxt100(2) As Label
    Dim SChanFader(2) As TrackBar
    Dim SChanMAPlbl(2) As Label
    Dim SChanBtn(2) As Button

    Dim Colormark As Boolean = True

    ''' <summary>
    ''' All channel and master strips are created in Load rather than here, so the arrays stay empty
    ''' until the form loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub setThisSceneIndex(ByVal scenenum As Byte)
        ThisSceneIndex = scenenum
    End Sub

    Private Sub Form_Faders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scene 1 gives "SCENE (A)", scene 2 gives "SCENE (B)".
        Me.Text = "SCENE (" & Chr(64 + ThisSceneIndex) & ")"
        JS_init(16)
        JS_init_master()
        ' Needs JS_init to have run first, because it reads the last strip's button. The width
        ' reaches just past that button, plus the master group.
        Me.MaximumSize = New Size(ChanBtn(ChanCount - 1).Left + ChanBtn(ChanCount - 1).Width + G_Master.Width + 15, S_StartPage.Top + S_StartPage.Height + 32 + 5)
        Me.MinimumSize = New Size(G_Master.Width + 50, S_StartPage.Top + S_StartPage.Height)

        ' Set after the strips exist, so later resizes also update the scrollbar range and refresh
        ' the view.
        Initialized = True
        Tmr_Faders.Enabled = True
        startup.Enabled = True

    End Sub

    ''' <summary>
    ''' Appends num_channels strips after the existing ones. Each strip has a fader, caption box,
    ''' 0-255 label, percent label, patch label and flash button, shifted 36 pixels right per slot.
    ''' It must be called with at least 1, since 1 is subtracted from a Byte.
    ''' </summary>
    Private Sub JS_init(ByVal num_channels As Byte)

        num_channels -= 1
        Dim slot As Integer
        ' The bounds are fixed on entry, and slot and ChanCount rise together. A second call with
        ' 16 covers slots 16 to 31.
        For slot = ChanCount To ChanCount + num_channels

            ' Stops at 32 strips, so a third call adds nothing.
            If ChanCount > 31 Then Exit Sub

            ChanFader(ChanCount) = New TrackBar
            With ChanFader(ChanCount)
                .LargeChange = 1
                .Location = New System.Drawing.Point(4, 65)
                .Left += slot * 36
                .Maximum = 255
                .Orientation = System.Windows.Forms.Orientation.Vertical
                .Size = New System.Drawing.Size(42, 150)
                .TabIndex = ChanCount + 1
                .TickFrequency = 26
                .TickStyle = System.Windows.Forms.TickStyle.Both
                ' Every control in a strip carries its strip index in Tag, and handlers add that
                ' index to StartCount to get the soft channel.
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanFader(ChanCount))
            AddHandler ChanFader(ChanCount).Scroll, AddressOf chanfader_Scroll
            AddHandler ChanFader(ChanCount).MouseDown, AddressOf chanfader_MouseDown

            Chanlbl(ChanCount) = New TextBox
            With Chanlbl(ChanCount)
                .BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Location = New System.Drawing.Point(8, 16)
                .Left += slot * 36
                .MaxLength = 15
                .Size = New System.Drawing.Size(36, 20)
                .TabStop = False
                .Text = ""
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chanlbl(ChanCount))
            AddHandler Chanlbl(ChanCount).KeyUp, AddressOf Chan_Captions_KeyUp

            Chantxt255(ChanCount) = New Label
            With Chantxt255(ChanCount)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
                .Location = New System.Drawing.Point(20, 36)
                .Left += slot * 36
                .Size = New System.Drawing.Size(24, 11)
                .TextAlign = System.Drawing.ContentAlignment.TopLeft
                .Text = "255"
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chantxt255(ChanCount))

            Chantxt100(ChanCount) = New Label
            With Chantxt100(ChanCount)
                .BackColor = System.Drawing.SystemColors.ControlDark
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .Location = New System.Drawing.Point(12, 49)
                .Left += slot * 36
                .Size = New System.Drawing.Size(25, 16)
                .TextAlign = System.Drawing.ContentAlignment.TopLeft
                .Text = "100"
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chantxt100(ChanCount))

            ChanMAPlbl(ChanCount) = New Label
            With ChanMAPlbl(ChanCount)
                .Font = New System.Drawing.Font("Arial Narrow", 6.0!)
                .Location = New System.Drawing.Point(16, 214)
                .Left += slot * 36
                .Size = New System.Drawing.Size(17, 13)
                .TabIndex = 110
                .Text = "512"
                .TextAlign = System.Drawing.ContentAlignment.TopCenter
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanMAPlbl(ChanCount))


            ChanBtn(ChanCount) = New Button
            With ChanBtn(ChanCount)
                .Location = New System.Drawing.Point(8, 228)
                .Left += slot * 36
                .Size = New System.Drawing.Size(32, 20)
                .TabIndex = ChanCount
                .Text = ChanCount + 1
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanBtn(ChanCount))
            AddHandler ChanBtn(ChanCount).LostFocus, AddressOf ChanFlash_LostFocus
            AddHandler ChanBtn(ChanCount).MouseDown, AddressOf ChanFlash_MouseDown
            AddHandler ChanBtn(ChanCount).MouseUp, AddressOf ChanFlash_MouseUp

            ChanCount += 1

        Next

        ' Recomputes EndCount now that ChanCount has grown.
        S_StartPage_Resize(New Object, New EventArgs)

    End Sub

    ''' <summary>
    ''' Builds the two master strips inside G_Master. Index 0 drives this scene's master level and
    ''' index 1 drives the grand master. Both are laid out like channel strips, after which the
    ''' unused button and patch labels are removed.
    ''' </summary>
    Private Sub JS_init_master()
        Dim num As Byte = 0
        Dim slot As Integer
        For slot = 0 To 1

            SChanFader(num) = New TrackBar
            With SChanFader(num)
                .LargeChange = 1
                .Location = New System.Drawing.Point(4, 55)
                .Left += slot * 36
                .Maximum = 255
                .Orientation = System.Windows.Forms.Orientation.Vertical
                .Size = New System.Drawing.Size(42, 150)
                .TabIndex = num + 1
                .TickFrequency = 26
                .TickStyle = System.Windows.Forms.TickStyle.Both
                .Tag = num
            End With
            G_Master.Controls.Add(SChanFader(num))
            AddHandler SChanFader(num).Scroll, AddressOf Masterfader_Scroll
            AddHandler SChanFader(num).MouseDown, AddressOf Masterfader_MouseDown

            SChanlbl(num) = New TextBox
            With SChanlbl(num)
                .BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Location = New System.Drawing.Point(8, 6)
                .Left += slot * 36
                .MaxLength = 15
                .Size = New System.Drawing.Size(36, 20)
                .TabStop = False
                .Text = ""
                .Tag = num
            End With
            G_Master.Controls.Add(SChanlbl(num))

            SChantxt255(num) = New Label
            With SChantxt255(num)
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
                .Location = New System.Drawing.Point(20, 26)
                .Left += slot * 36
                .Size = New System.Drawing.Size(24, 11)
                .TextAlign = System.Drawing.ContentAlignment.TopLeft
                .Text = "255"
                .Tag = num
            End With
            G_Master.Controls.Add(SChantxt255(num))

            SChantxt100(num) = New Label
            With SChantxt100(num)
                .BackColor = System.Drawing.SystemColors.ControlDark
                .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                .Location = New System.Drawing.Point(12, 39)
                .Left += slot * 36
                .Size = New System.Drawing.Size(25, 16)
                .TextAlign = System.Drawing.ContentAlignment.TopLeft
                .Text = "100"
                .Tag = num
            End With
            G_Master.Controls.Add(SChantxt100(num))

            SChanMAPlbl(num) = New Label
            With SChanMAPlbl(num)
                .Font = New System.Drawing.Font("Arial Narrow", 6.0!)
                .Location = New System.Drawing.Point(16, 202)
                .Left += slot * 36
                .Size = New System.Drawing.Size(17, 13)
                .TabIndex = 110
                .Text = "512"
                .TextAlign = System.Drawing.ContentAlignment.TopCenter
                .Tag = num
            End With
            G_Master.Controls.Add(SChanMAPlbl(num))


            SChanBtn(num) = New Button
            With SChanBtn(num)
                .Location = New System.Drawing.Point(8, 218)
                .Left += slot * 36
                .Size = New System.Drawing.Size(32, 20)
                .TabIndex = num
                .Text = num + 1
                .Tag = num
            End With
            G_Master.Controls.Add(SChanBtn(num))

            num += 1
        Next

        'send text
        SChanlbl(0).Text = "Scene"
        SChanlbl(1).Text = "GRAND"

        'send colors
        SChanlbl(0).BackColor = System.Drawing.Color.FromArgb(255, 255, 0)
        SChanlbl(1).BackColor = System.Drawing.Color.FromArgb(255, 128, 0)

        'send RO
        SChanlbl(0).ReadOnly = True
        SChanlbl(1).ReadOnly = True

        SChanBtn(0).Text = "Scene " & Chr(64 + ThisSceneIndex)
        SChanBtn(0).Size = New Size(70, 20)
        ' Only the scene master keeps a button, widened to fit its label. The grand master has no
        ' button, and neither master has a patch label.
        SChanBtn(1).Dispose()
        SChanMAPlbl(0).Dispose()
        SChanMAPlbl(1).Dispose()

        SChanFader(1).BackColor = System.Drawing.Color.FromArgb(255, 192, 128)
        SChanFader(1).BringToFront()

    End Sub

    ''' <summary>
    ''' Polls PRINOREN on every tick, so changes made elsewhere in the program also appear here.
    ''' </summary>
    Private Sub Tmr_Faders_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tmr_Faders.Tick
        Timer_reload()

        'handle apps minimized
        If Not (lAPP_MINIMIZED = APP_MINIMIZED) Then
            If APP_MINIMIZED = True Then
                Me.Hide()
            Else
                Me.Show()
            End If
            lAPP_MINIMIZED = APP_MINIMIZED
        End If
    End Sub

    ''' <summary>
    ''' Passes one soft channel per built strip. Fader_gui_refresh1 skips any channel past the
    ''' visible window. With StartCount 10, EndCount 14 and ChanCount 16, channels 24 and 25 are
    ''' dropped, since the window ends at 23.
    ''' </summary>
    Private Sub Timer_reload()

        Dim slot As Integer
        For slot = 0 To ChanCount - 1
            Fader_gui_refresh1(CType(slot + Me.StartCount, Int16))
        Next
        Masterlevel_gui_refresh()
        Gui_blackoutbtn_refresh()

    End Sub

    ''' <summary>
    ''' Redraws the strip for one soft channel from PRINOREN's stored level, and does nothing for
    ''' channels off screen or above 512.
    ''' </summary>
    Public Sub Fader_gui_refresh1(ByVal softchannel As Int16)
        If softchannel > 512 Then Exit Sub
        If softchannel < StartCount Then Exit Sub
        If softchannel > StartCount + EndCount - 1 Then Exit Sub

        Dim softindex As Int16 = softchannel - StartCount
        ' The level is read at the patched output channel, not at the soft channel itself, and the
        ' patch number is shown in the MAP label.
        Dim val255 As Integer = PRINOREN.Scene_Levels(ThisSceneIndex, PRINOREN.DMX_CHAN_PATCH(softchannel))
        ChanFader(softindex).Value = val255
        Chantxt255(softindex).Text = val255    'translate to 0 to 255
        Chantxt100(softindex).Text = (val255 / 255) * 100
        ' Cutting at the decimal point truncates the percentage. 128 gives 50.196 and shows "50",
        ' and 254 shows "99".
        Chantxt100(softindex).Text = Chantxt100(softindex).Text.Split(".")(0)
        ChanMAPlbl(softindex).Text = PRINOREN.DMX_CHAN_PATCH(softchannel)
        ChanMAPlbl(softindex).BackColor = PRINOREN.Chan_Color_Group(softchannel)

    End Sub

    ''' <summary>
    ''' Renumbers the visible flash buttons and reloads their captions after the window moves. It is
    ''' also run once by startup, after the strips exist.
    ''' </summary>
    Public Sub Flash_buttons_gui_refresh()
        If ChanCount = 0 Then Exit Sub

        Dim ChanStart As Int16 = Me.StartCount
        Dim slot As Byte
        For slot = 0 To EndCount - 1
            ChanBtn(slot).Text = ChanStart + slot
            Chanlbl(slot).Text = PRINOREN.S_captions(ChanStart + slot)
        Next

    End Sub

    ''' <summary>
    ''' Same read-back as for the channel strips. Slot 0 takes this scene's master level and slot 1
    ''' takes grand master 1.
    ''' </summary>
    Public Sub Masterlevel_gui_refresh()

        Dim num As Int16

        num = PRINOREN.Scene_Level_Master(ThisSceneIndex)
        SChanFader(0).Value = num
        SChantxt255(0).Text = num
        SChantxt100(0).Text = (num / 255) * 100
        SChantxt100(0).Text = SChantxt100(0).Text.Split(".")(0)

        num = PRINOREN.GrandMaster_Level(1)
        SChanFader(1).Value = num
        SChantxt255(1).Text = num
        SChantxt100(1).Text = (num / 255) * 100
        SChantxt100(1).Text = SChantxt100(1).Text.Split(".")(0)

    End Sub

    Private Sub Masterfader_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tb As TrackBar = sender

        ' The Tag set in JS_init_master picks the target: 0 for the scene master, 1 for the grand
        ' master.
        Select Case CInt(tb.Tag)

            Case 0 'scene level
                PRINOREN.SetSceneMasterlevel_fromGUI(ThisSceneIndex, CType(tb.Value, Byte))

            Case 1 'grandmaster

                PRINOREN.SetGrandMasterlevel_fromGUI(CType(tb.Value, Byte))

        End Select

        ' Redraws at once, so the percent labels follow the drag without waiting for the timer.
        Timer_reload()

    End Sub

    Private Sub Masterfader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


        ' Turns the click height into a level, so a click jumps the fader to that point. Y 13 and
        ' above gives 255, Y 136 and below gives 0. Y 75 gives 255 - (62/123)*255 = 126.46, which
        ' rounds to 126.
        Dim fadervalue As Integer = e.Y
        Dim out255 As Byte
        Select Case fadervalue
            Case Is > (13 + 123)
                out255 = 0
            Case Is < 13
                out255 = 255
            Case Else
                out255 = CInt(255 - ((fadervalue - 13) / 123) * 255)
        End Select

        Dim tb As TrackBar = sender
        Select Case CInt(tb.Tag)


            Case 0
                PRINOREN.SetSceneMasterlevel_fromGUI(ThisSceneIndex, out255)


            Case 1
                PRINOREN.SetGrandMasterlevel_fromGUI(out255)


        End Select


        Timer_reload()

    End Sub

    ''' <summary>
    ''' The strip index in Tag is added to StartCount. With StartCount 10 and Tag 3, channel 13's
    ''' level is set in this scene.
    ''' </summary>
    Private Sub chanfader_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tb As TrackBar = sender
        PRINOREN.Setlevel_ChannelSoft(ThisSceneIndex, StartCount + tb.Tag, CType(tb.Value, Byte))
        Timer_reload()
    End Sub

    ''' <summary>
    ''' Same click-to-level mapping as Masterfader_MouseDown, applied to one channel.
    ''' </summary>
    Private Sub chanfader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim fadervalue As Integer = e.Y
        Dim out255 As Byte

        Select Case fadervalue
            Case Is > (13 + 123)
                out255 = 0
            Case Is < 13
                out255 = 255
            Case Else
                out255 = CInt(255 - ((fadervalue - 13) / 123) * 255)
        End Select

        Dim tb As TrackBar = sender
        PRINOREN.Setlevel_ChannelSoft(ThisSceneIndex, StartCount + tb.Tag, out255)
        Timer_reload()
    End Sub

    ''' <summary>
    ''' Clears the flash when focus leaves, so a press whose MouseUp goes elsewhere does not leave
    ''' the channel flashing.
    ''' </summary>
    Private Sub ChanFlash_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim btn As Button = sender
        PRINOREN.Set_flashlevel_v2soft(StartCount + btn.Tag, 0, True)
        btn.BackColor = System.Drawing.Color.LightGray
    End Sub

    Private Sub ChanFlash_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Btn As Button = sender
        PRINOREN.Set_flashlevel_v2soft(StartCount + Btn.Tag, 0, True)
        Btn.BackColor = System.Drawing.Color.LightGray
    End Sub

    ''' <summary>
    ''' The flash stays on while the button is held. MouseUp or LostFocus resets it to 0 and turns
    ''' the button grey again.
    ''' </summary>
    Private Sub ChanFlash_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Btn As Button = sender
        PRINOREN.Set_flashlevel_v2soft(StartCount + Btn.Tag, True)
        Btn.BackColor = System.Drawing.Color.Red
    End Sub

    ''' <summary>
    ''' Adds strips 16 to 31 and widens the size limit to fit them. The button then hides itself,
    ''' since a further JS_init would add nothing.
    ''' </summary>
    Private Sub Loadto32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Loadto32.Click

        JS_init(16)
        Me.MaximumSize = New Size(ChanBtn(ChanCount - 1).Left + ChanBtn(ChanCount - 1).Width + G_Master.Width + 15, S_StartPage.Top + S_StartPage.Height + 32)
        Loadto32.Enabled = False
        Loadto32.Visible = False

    End Sub

    Private Sub S_StartPage_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles S_StartPage.Scroll
        On Error GoTo ERROR_HANDLER

        ' Moving the window changes which channel each strip stands for, so the button labels are
        ' redrawn before the levels.
        StartCount = S_StartPage.Value
        Flash_buttons_gui_refresh()
        Timer_reload()

        Exit Sub
ERROR_HANDLER:
        Log_Error(Err.Description, ME.name, "S_StartPage_Scroll")
    End Sub

    ''' <summary>
    ''' Fits as many strips as the scrollbar width allows and limits the scrollbar so the window
    ''' cannot run past channel 512.
    ''' </summary>
    Private Sub S_StartPage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles S_StartPage.Resize
        On Error GoTo ERROR_HANDLER

        ' The division gives a Double, which is rounded on assignment. A width of 300 gives 283/36
        ' + 1 = 8.86, so 9 strips.
        EndCount = (((S_StartPage.Size.Width - 17) / 36)) + 1

        If EndCount > ChanCount Then
            EndCount = ChanCount
        Else
            EndCount = EndCount
        End If

        If Not Initialized Then Exit Sub

        ' At the maximum value, the last visible channel is (513 - EndCount) + EndCount - 1 = 512.
        S_StartPage.Maximum = 513 - EndCount

        ' Reapplies the current position, so labels and levels match the new EndCount.
        S_StartPage_Scroll(sender, e)

        Exit Sub
ERROR_HANDLER:
        Log_Error(Err.Description, ME.name, "S_StartPage_Resize")
    End Sub

    ''' <summary>
    ''' Mirrors blackout state 1 in the checked state and colour of the button.
    ''' </summary>
    Private Sub Gui_blackoutbtn_refresh()

        If PRINOREN.DMX_BLACKOUT(1) = True Then
            btn_blackout.Checked = True
            btn_blackout.BackColor = System.Drawing.Color.Red
        Else
            btn_blackout.Checked = False
            btn_blackout.BackColor = System.Drawing.Color.LightGray
        End If

    End Sub

    ''' <summary>
    ''' Toggles blackout from PRINOREN's current state, not from the button's checked state, so the
    ''' two cannot drift apart.
    ''' </summary>
    Private Sub btn_blackout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_blackout.Click
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If

        Gui_blackoutbtn_refresh()

    End Sub

    Private Sub btn_blackout_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_blackout.KeyUp
        ' Only Enter toggles here: Space already clicks the button, and other keys, such as the
        ' Tab that moved focus here, leave blackout alone.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If

        Gui_blackoutbtn_refresh()

    End Sub

    ''' <summary>
    ''' Stores the whole caption on every key release, under the soft channel the box currently
    ''' stands for.
    ''' </summary>
    Private Sub Chan_Captions_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim box As TextBox = sender
        PRINOREN.Set_Chan_captions(StartCount + box.Tag, box.Text)
    End Sub

    ''' <summary>
    ''' Crossfades scene 1 against scene 2 whichever scene this form shows. A value of 200 sets
    ''' scene 1 to 200 and scene 2 to 55.
    ''' </summary>
    Private Sub Cross_master_bar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cross_master_bar.Scroll
        PRINOREN.SetSceneMasterlevel_fromGUI(1, CType(Cross_master_bar.Value, Byte))
        PRINOREN.SetSceneMasterlevel_fromGUI(2, CType(255 - Cross_master_bar.Value, Byte))
    End Sub

    ''' <summary>
    ''' Runs once. Disposing the timer after its first tick stops further ticks, and relabels the
    ''' buttons after Load has built the strips.
    ''' </summary>
    Private Sub startup_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles startup.Tick
        Flash_buttons_gui_refresh()
        startup.Dispose()
        lbl_project.Text = "Project: " & SHOWFOLDER
    End Sub


End Class
