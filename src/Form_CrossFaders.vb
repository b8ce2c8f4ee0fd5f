''' <summary>
''' Window with three scene faders A to C, a crossfader and a grand master, redrawn from PRINOREN
''' state on every Tmr_Faders tick.
''' </summary>
Public Class Form_CrossFaders
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last value of APP_MINIMIZED that the timer acted on. The form is hidden or shown
    ''' only when that flag changes, not on every tick.
    ''' </summary>
    Private lAPP_MINIMIZED As Boolean
    Private initialized As Boolean = False
    Private ThisSceneIndex As Integer = 1

    ''' <summary>
    ''' After setup this holds 3, the number of scene faders. The crossfader and grand master sit at
    ''' indices ChanCount and ChanCount+1.
    ''' </summary>
    Dim ChanCount As Int32 = 0
    ''' <summary>
    ''' StartCount and EndCount are the first and last 1-based scene channel numbers. Numbers
    ''' EndCount+1 and EndCount+2 select the crossfader and the grand master.
    ''' </summary>
    Dim StartCount As Int32 = 1
    Dim EndCount As Int32 = 1

    ''' <summary>
    ''' Each array has indices 0 to 32, one entry per fader column. JS_init stops creating columns
    ''' once ChanCount passes 31.
    ''' </summary>
    Dim Chanlbl(32) As TextBox
    Dim Chantxt255(32) As Label
    Dim Chantxt100(32) As Label
    Dim ChanFader(32) As TrackBar
    Dim ChanMAPlbl(32) As Label
    Dim ChanBtn(32) As Button

    Public Sub setThisSceneIndex(ByVal scenenum As Byte)
        ThisSceneIndex = scenenum
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form_CrossFaders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FORM SETUP
        Me.Text = "Crossfaders | Master"

        ' set up gui

        JS_init(3)
        ' JS_init(3) builds columns 0 to 2. JS_setup_master then turns them into scenes A to C and
        ' adds the crossfader and grand master at indices 3 and 4, leaving ChanCount and EndCount
        ' at 3.
        JS_setup_master()

        ' The window ends 16 pixels past the right edge of the GRAND fader (index ChanCount+1) and
        ' 16 pixels below the button row. Pinning the minimum to the same size, with a fixed
        ' border, keeps the layout from being resized.
        Me.MaximumSize = New System.Drawing.Size(ChanFader(ChanCount + 1).Left + ChanFader(ChanCount + 1).Width + 16, ChanBtn(ChanCount - 1).Top + ChanBtn(ChanCount - 1).Height + 16)
        Me.MinimumSize = Me.MaximumSize
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        initialized = True
        ' The timer starts only after every control exists, because each tick indexes ChanFader up
        ' to ChanCount+1.
        Tmr_Faders.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds num_channels columns starting at index ChanCount. The counter c and ChanCount advance
    ''' together, so c is the column index used for the 36-pixel horizontal offset. Each control's
    ''' Tag holds its 0-based index, which the fader handlers read back.
    ''' </summary>
    Private Sub JS_init(ByVal num_channels As Byte)
        'This routine adds num_channels faders
        num_channels = num_channels - 1

        For c As Int32 = ChanCount To ChanCount + num_channels

            ' Guards the fixed-size arrays: columns past index 31 are silently not created.
            If ChanCount > 31 Then Exit Sub

            ChanFader(ChanCount) = New TrackBar
            With ChanFader(ChanCount)
                .LargeChange = 1
                .Location = New Point(4, 65)
                .Left = .Left + (c * 36)
                ' The range 0 to 255 matches the level values written to and read from PRINOREN.
                .Maximum = 255
                .Orientation = Orientation.Vertical
                .Size = New Size(42, 150)
                .TabIndex = ChanCount + 1
                .TickFrequency = 26
                .TickStyle = TickStyle.BottomRight
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanFader(ChanCount))
            AddHandler ChanFader(ChanCount).Scroll, AddressOf chanfader_Scroll
            AddHandler ChanFader(ChanCount).MouseDown, AddressOf chanfader_MouseDown

            Chanlbl(ChanCount) = New TextBox
            With Chanlbl(ChanCount)
                .BackColor = Color.FromArgb(192, 255, 255)
                .BorderStyle = BorderStyle.FixedSingle
                .Font = New Font("Arial Narrow", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                .Location = New Point(8, 16)
                .Left = .Left + (c * 36)
                .MaxLength = 15
                .Size = New Size(36, 20)
                .TabStop = False
                .Text = ""
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chanlbl(ChanCount))

            Chantxt255(ChanCount) = New Label
            With Chantxt255(ChanCount)
                .Font = New Font("Microsoft Sans Serif", 7)
                .Location = New Point(20, 36)
                .Left = .Left + (c * 36)
                .Size = New Size(24, 11)
                .TextAlign = ContentAlignment.TopLeft
                .Text = "255"
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chantxt255(ChanCount))

            Chantxt100(ChanCount) = New Label
            With Chantxt100(ChanCount)
                .BackColor = System.Drawing.SystemColors.ControlDark
                .BorderStyle = BorderStyle.FixedSingle
                .Location = New Point(12, 49)
                .Left = .Left + (c * 36)
                .Size = New Size(25, 16)
                .TextAlign = ContentAlignment.TopLeft
                .Text = "100"
                .Tag = ChanCount
            End With
            Me.Controls.Add(Chantxt100(ChanCount))

            ChanMAPlbl(ChanCount) = New Label
            With ChanMAPlbl(ChanCount)
                .Font = New Font("Arial Narrow", 6)
                .Location = New Point(16, 214)
                .Left = .Left + (c * 36)
                .Size = New Size(17, 13)
                .TabIndex = 110
                .Text = "512"
                .TextAlign = ContentAlignment.TopCenter
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanMAPlbl(ChanCount))

            ChanBtn(ChanCount) = New Button
            With ChanBtn(ChanCount)
                .Location = New Point(8, 228)
                .Left = .Left + (c * 36)
                .Size = New Size(32, 20)
                .TabIndex = ChanCount
                .Text = ChanCount + 1
                .Tag = ChanCount
            End With
            Me.Controls.Add(ChanBtn(ChanCount))
            ChanCount += 1
        Next
        ' EndCount becomes the number of columns built so far, for example 3 after JS_init(3).
        EndCount = ChanCount
    End Sub

    Private Sub JS_setup_master()
        ' Turns the existing columns into read-only scene headers. Chr(64 + a + 1) gives "A", "B",
        ' "C" for a = 0, 1, 2, and each column's numbered button and "512" label are disposed.
        For a As Int16 = 0 To ChanCount - 1
            Chanlbl(a).TextAlign = HorizontalAlignment.Center
            Chanlbl(a).BackColor = Color.FromArgb(255, 255, 0)
            Chanlbl(a).ReadOnly = True
            ChanBtn(a).Dispose()
            ChanMAPlbl(a).Dispose()
            Chanlbl(a).Text = Chr(64 + a + 1)
        Next

        ' Adds two more columns at indices 3 and 4. The counters are then wound back by 2, so
        ' ChanCount and EndCount still count only the scene faders.
        JS_init(2)
        ChanCount -= 2
        EndCount -= 2
        Chanlbl(ChanCount).Text = "Cross"
        Chanlbl(ChanCount).BackColor = Color.FromArgb(255, 128, 128)
        Chanlbl(ChanCount).ReadOnly = True
        ChanBtn(ChanCount).Dispose()
        ChanMAPlbl(ChanCount).Dispose()
        ChanFader(ChanCount).BackColor = Color.FromArgb(255, 128, 128)
        ChanFader(ChanCount).BringToFront()
        ' The crossfader column moves one extra column width (36 pixels) to the right and GRAND
        ' moves two, leaving a gap between the groups.
        ChanFader(ChanCount).Left = ChanFader(ChanCount).Left + (36)
        Chanlbl(ChanCount).Left = Chanlbl(ChanCount).Left + (36)
        Chantxt255(ChanCount).Left = Chantxt255(ChanCount).Left + (36)
        Chantxt100(ChanCount).Left = Chantxt100(ChanCount).Left + (36)

        Chanlbl(ChanCount + 1).Text = "GRAND"
        Chanlbl(ChanCount + 1).BackColor = Color.FromArgb(255, 128, 0)
        Chanlbl(ChanCount + 1).ReadOnly = True
        ChanBtn(ChanCount + 1).Dispose()
        ChanMAPlbl(ChanCount + 1).Dispose()
        ChanFader(ChanCount + 1).BackColor = Color.FromArgb(255, 192, 128)
        ChanFader(ChanCount + 1).BringToFront()
        ChanFader(ChanCount + 1).Left = ChanFader(ChanCount + 1).Left + (36 * 2)
        Chanlbl(ChanCount + 1).Left = Chanlbl(ChanCount + 1).Left + (36 * 2)
        Chantxt255(ChanCount + 1).Left = Chantxt255(ChanCount + 1).Left + (36 * 2)
        Chantxt100(ChanCount + 1).Left = Chantxt100(ChanCount + 1).Left + (36 * 2)

    End Sub

#Region " FADER CONTROL "

    Private Sub Tmr_Faders_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmr_Faders.Tick
        Timer_reload()

        ' Acts only on a change of the shared minimized flag, so the form is not re-shown or
        ' re-hidden on every tick.
        If lAPP_MINIMIZED <> APP_MINIMIZED Then
            If APP_MINIMIZED = True Then
                Me.Hide()
            Else
                Me.Show()
            End If
            lAPP_MINIMIZED = APP_MINIMIZED
        End If

    End Sub

    Private Sub Timer_reload()
        ' Refreshes virtual channels StartCount to StartCount+ChanCount+1, that is 1 to 5: scenes
        ' 1 to 3, then the crossfader, then the grand master.
        For chan As Integer = 0 To ChanCount + 1    'Step through each channel's fader
            Fader_gui_refresh1(StartCount + chan)
        Next
        Gui_blackoutbtn_refresh()
    End Sub

    ''' <summary>
    ''' Maps a 1-based virtual channel to column index virtualchan-1 and copies the matching
    ''' PRINOREN level into the fader and both readouts. With EndCount = 3, channels 1 to 3 read
    ''' Scene_Level_Master, 4 reads the crossfader and 5 the grand master. Anything outside 1 to 5
    ''' is ignored.
    ''' </summary>
    Public Sub Fader_gui_refresh1(ByVal virtualchan As Short)

        If virtualchan > EndCount + 2 Then Exit Sub
        If virtualchan < StartCount Then Exit Sub

        Dim dmxlvl As Integer

        Dim actualchan As Short = virtualchan - 1

        If virtualchan > EndCount Then
            If virtualchan > EndCount + 1 Then
                dmxlvl = PRINOREN.GrandMaster_Level(1)
            Else
                ' DMX_Crossfader_Effect(3) and (4) hold the two scene numbers being crossfaded.
                ' Adding 64 turns 1 into "A", 2 into "B" and 3 into "C".
                lblcross1.Text = Chr(64 + PRINOREN.DMX_Crossfader_Effect(3))
                lblcross2.Text = Chr(64 + PRINOREN.DMX_Crossfader_Effect(4))
                dmxlvl = PRINOREN.DMX_Crossfader_Effect(0)
            End If

        Else
            dmxlvl = PRINOREN.Scene_Level_Master(virtualchan)
        End If
        ' Setting Value in code does not raise Scroll, so refreshing from the timer does not write
        ' the level back to PRINOREN.
        ChanFader(actualchan).Value = dmxlvl
        Chantxt255(actualchan).Text = dmxlvl
        ' For example, 128 gives 50.19..., and Int keeps 50 in any culture, so the percentage is
        ' truncated rather than rounded.
        Chantxt100(actualchan).Text = Int(dmxlvl / 255 * 100)

    End Sub

    ''' <summary>
    ''' Sends a user-moved fader's value to PRINOREN using the same mapping as Fader_gui_refresh1.
    ''' Tag+1 up to EndCount is a scene master, EndCount+1 is the crossfader between the scenes in
    ''' DMX_Crossfader_Effect(3) and (4), and EndCount+2 is the grand master.
    ''' </summary>
    Private Sub chanfader_Scroll(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fader As System.Windows.Forms.TrackBar = CType(sender, System.Windows.Forms.TrackBar)
        Dim actualchan As Byte = fader.Tag + 1    'Get the fader number

        If actualchan > EndCount Then
            If actualchan > EndCount + 1 Then
                PRINOREN.SetGrandMasterlevel_fromGUI(fader.Value)
            Else
                PRINOREN.SetScenecrossfadelevel_fromGUI(fader.Value, PRINOREN.DMX_Crossfader_Effect(3), PRINOREN.DMX_Crossfader_Effect(4))
            End If

        Else
            PRINOREN.SetSceneMasterlevel_fromGUI(actualchan, fader.Value)
        End If

        ' Redraws at once, so the readouts follow the drag without waiting for the next tick and
        ' show the level as PRINOREN holds it.
        Timer_reload()
    End Sub

    ''' <summary>
    ''' Converts the click height into a level, so a scene fader jumps to the clicked point. The
    ''' track runs from Y = 13 (255) to Y = 136 (0), a span of 123 pixels. For example, Y = 75 gives
    ''' 255 - 62/123*255 ≈ 126.46, which the Byte conversion rounds to 126.
    ''' </summary>
    Private Sub chanfader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim dmxlvl As Byte
        Dim Y As Int32 = e.Y
        Select Case Y
            Case Is > 136
                dmxlvl = 0
            Case Is < 13
                dmxlvl = 255
            Case Else
                dmxlvl = 255 - (Y - 13) / (149 - 26) * 255
        End Select

        Dim fader As System.Windows.Forms.TrackBar = CType(sender, System.Windows.Forms.TrackBar)
        Dim actualchan As Byte = fader.Tag + 1    'Get the fader number

        ' Only scene faders take the clicked level. Clicks on the crossfader or grand master
        ' change nothing in PRINOREN here.
        If actualchan <= EndCount Then
            PRINOREN.SetSceneMasterlevel_fromGUI(actualchan, dmxlvl)
        End If

        Timer_reload()
    End Sub

#Region " BLACKOUT "

    ''' <summary>
    ''' Mirrors PRINOREN.DMX_BLACKOUT(1) in the button: checked and red when blackout is on,
    ''' unchecked and light gray when off. It runs on every refresh, so the button follows changes
    ''' made elsewhere.
    ''' </summary>
    Private Sub Gui_blackoutbtn_refresh()
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            btn_blackout.Checked = True
            btn_blackout.BackColor = Color.Red
        Else
            btn_blackout.Checked = False
            btn_blackout.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub btn_blackout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_blackout.Click
        ' Toggles blackout by writing the opposite of the current PRINOREN state, then repaints
        ' the button at once.
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If
        Gui_blackoutbtn_refresh()
    End Sub

    Private Sub btn_blackout_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_blackout.KeyUp
        ' Releasing Enter while the button has focus also toggles blackout. Space already clicks
        ' it, and other keys, such as the Tab that moved focus here, leave it alone.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' Applies the same toggle as btn_blackout_Click.
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If
        Gui_blackoutbtn_refresh()
    End Sub

#End Region

    Private Sub Form_CrossFaders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

#End Region

    ''' <summary>
    ''' Each scene has a pair of radio buttons. Checking one disables its partner and calls
    ''' Setcross_PREVIEW_fromGUI with 0 for the first button or 1 for the second, plus scene number
    ''' 1, 2 or 3 for A, B or C. Unchecking re-enables the partner.
    ''' </summary>
    Private Sub RBA1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBA1.CheckedChanged
        If RBA1.Checked Then
            RBA2.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(0, 1)
        Else
            RBA2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Second button of scene A: sends 1 with scene 1 and locks RBA1 while checked.
    ''' </summary>
    Private Sub RBA2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBA2.CheckedChanged
        If RBA2.Checked Then
            RBA1.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(1, 1)
        Else
            RBA1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' First button of scene B: sends 0 with scene 2.
    ''' </summary>
    Private Sub RBB1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBB1.CheckedChanged
        If RBB1.Checked Then
            RBB2.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(0, 2)
        Else
            RBB2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Second button of scene B: sends 1 with scene 2.
    ''' </summary>
    Private Sub RBB2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBB2.CheckedChanged
        If RBB2.Checked Then
            RBB1.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(1, 2)
        Else
            RBB1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' First button of scene C: sends 0 with scene 3.
    ''' </summary>
    Private Sub RBC1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBC1.CheckedChanged
        If RBC1.Checked Then
            RBC2.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(0, 3)
        Else
            RBC2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Second button of scene C: sends 1 with scene 3.
    ''' </summary>
    Private Sub RBC2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBC2.CheckedChanged
        If RBC2.Checked Then
            RBC1.Enabled = False
            PRINOREN.Setcross_PREVIEW_fromGUI(1, 3)
        Else
            RBC1.Enabled = True
        End If
    End Sub
End Class
