''' <summary>
''' Main window of a DMX lighting controller that opens the program's other windows, runs one-time
''' startup and shows live output and blackout status. Most menu handlers share one pattern: call
''' Show and Select on a global form variable, and if that throws because the form was never created
''' or was closed and disposed, build a new instance in the Catch. Timer1 fires once to load lights,
''' open the faders, error log and network windows, and optionally auto-connect. It then hands over
''' to Gui_update, which repeatedly refreshes the blackout button and the DMX in/out indicators.
''' Show saves and loads run on a background thread held in the shared BlankThread field. Exit is
''' refused while the output device is open.
''' </summary>
Public Class JS_MAIN

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Enabling Timer1 here defers the startup work in Timer1_Tick until after Load returns, so the
    ''' main window appears before lights, faders and network windows are loaded.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
        Me.Top = 20
        Me.Left = 20
        Me.Height = 72 ' our height without our other windows opened
        Me.Text = "JS DMX [" & SHOWFOLDER & "] (Enttec USB PRO)"
    End Sub

    ''' <summary>
    ''' Any exception from Show, such as a disposed or never-created FRM_DMX_OUTPUT, sends control
    ''' to the Catch, which replaces the global with a fresh DMX_Output; the other window menus
    ''' below follow the same pattern.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Try
            FRM_DMX_OUTPUT.Show()
            FRM_DMX_OUTPUT.Select()
        Catch
            FRM_DMX_OUTPUT = New DMX_Output
            FRM_DMX_OUTPUT.Show()
            FRM_DMX_OUTPUT.Select()
        End Try
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        MsgBox(Me.Top & ", " & Me.Left)

    End Sub

    Public Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ' If either output window was never created or has been disposed, the failing assignment
        ' is skipped and the remaining lines still run.
        On Error Resume Next
        Me.Top = 165
        Me.Left = 0
        FRM_DMX_OUTPUT.Top = 165
        ' Places the three windows side by side at Top 165: with a main width of 300 and an output
        ' width of 500, FRM_DMX_OUTPUT.Left becomes 300 and FRM_DMX_OUTPUT3.Left becomes 800.
        FRM_DMX_OUTPUT.Left = Me.Left + Me.Width
        FRM_DMX_OUTPUT3.Top = 165
        FRM_DMX_OUTPUT3.Left = FRM_DMX_OUTPUT.Left + FRM_DMX_OUTPUT.Width
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        MsgBox(Application.ProductVersion)

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        MsgBox("disabled in this realese")
        Exit Sub

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Only the serial output device is checked here, unlike JS_MAIN_Closing, which also checks
        ' Art-Net transmit; End then stops the process at once without raising Closing.
        If PRINOREN.RS232_device1.IsOpen = True Then
            MsgBox("Please Close Output Device Before Exiting.")
            Exit Sub
        End If
        End
        Me.Dispose()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Try
            FRM_DMX_OUTPUT3.Show()
            FRM_DMX_OUTPUT3.Select()
        Catch
            FRM_DMX_OUTPUT3 = New DMX_Output3
            FRM_DMX_OUTPUT3.Show()
            FRM_DMX_OUTPUT3.Select()
        End Try
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        Try
            FRM_DMX_OUTPUT4.Show()
            FRM_DMX_OUTPUT4.Select()
        Catch
            FRM_DMX_OUTPUT4 = New DMX_Output4
            FRM_DMX_OUTPUT4.Show()
            FRM_DMX_OUTPUT4.Select()
        End Try
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Try
            FRM_RAW_COMMANDS.Show()
            FRM_RAW_COMMANDS.Select()
        Catch
            FRM_RAW_COMMANDS = New RAW_commands
            FRM_RAW_COMMANDS.Show()
            FRM_RAW_COMMANDS.Select()
        End Try
    End Sub


    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        open_usbsettings()
    End Sub


    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Try
            FRM_JS_TOOLS1.Show()
            FRM_JS_TOOLS1.Select()
        Catch
            FRM_JS_TOOLS1 = New Tools1
            FRM_JS_TOOLS1.Show()
            FRM_JS_TOOLS1.Select()
        End Try
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click

        If (MsgBox("Save Current Show Settings?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes) Then
            'lets do this with threads it seems faste this way

            Try
                ' The Try catches only failures to create or start the thread; any exception
                ' inside SAVE_SETTINGS_FILE happens on the new thread and is not logged here.
                BlankThread = New Threading.Thread(AddressOf SAVE_SETTINGS_FILE)
                BlankThread.Start()


            Catch ex As Exception
                Log_Error(ex.Message, "JS_MAIN", "MI20.SAVEShow")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Public because Timer1_Tick calls it directly during autoload; the load runs on BlankThread,
    ''' so it may still be running after this handler returns.
    ''' </summary>
    Public Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Try

            BlankThread = New Threading.Thread(AddressOf LOAD_SETTINGS_FILE)
            BlankThread.Start()


        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "MI20.LOADShow")
        End Try

    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Dim about As New form_about
        about.Show()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        'save cue settings from file
        If (MsgBox("Save Current Scene Level Settings?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Save") = MsgBoxResult.Yes) Then
            ' Runs on the UI thread, so "Save Complete" appears only after SAVE_SCENE_CUE_FILE
            ' returns; if it throws, no message is shown.
            SAVE_SCENE_CUE_FILE(1, "cue_scene", "1", ".txt")
            MsgBox("Save Complete")
        End If

    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        ' Loads with no confirmation prompt, unlike the save handler above.
        LOAD_SCENE_CUE_FILE(1, "cue_scene", "1", False, ".txt")
    End Sub


    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Try
            ' An existing output 4 window is only focused; thread_frm_output4 starts only when
            ' Select throws because the window is missing or disposed.
            FRM_DMX_OUTPUT4.Select()
        Catch
            'start it as a new thread, because it belongs to the main GUI thread. No wonder why it might freeze it.

            BlankThread = New Threading.Thread(AddressOf thread_frm_output4)
            BlankThread.Start()


        End Try
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Try
            FRM_MUSIC1.Show()
            FRM_MUSIC1.Select()
        Catch
            FRM_MUSIC1 = New frm_music
            FRM_MUSIC1.Show()
            FRM_MUSIC1.Select()
        End Try
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Try
        Catch
        End Try

    End Sub


    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        ' do scene
        Try
            ' Each click builds a new Form_Faders, so several fader windows for the same scene can
            ' be open at once; MenuItem29, 30 and 31 differ only in scene index 1, 2 or 3.
            Dim faders As Form_Faders
            faders = New Form_Faders
            faders.setThisSceneIndex(1)
            faders.Show()

        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "MI29.Fader Scene A")
        End Try

    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        ' do scene
        Try
            Dim faders As Form_Faders
            faders = New Form_Faders
            faders.setThisSceneIndex(2)
            faders.Show()

        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "MI30.Fader Scene B")
        End Try
    End Sub

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        ' do scene
        Try
            Dim faders As Form_Faders
            faders = New Form_Faders
            faders.setThisSceneIndex(3)
            faders.Show()

        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "MI31.Fader Scene C")
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling first makes this a one-shot tick, even if the startup below takes longer than
        ' the interval; Gui_update takes over the periodic refresh.
        Timer1.Enabled = False
        Gui_update.Enabled = True
        'here we will start up our program and do any needed task.
        Try
            ' Lights are loaded before the scene 1 fader window is built, and any failure here
            ' skips the remaining startup steps in this Try and is logged instead.
            LOAD_Lights_fromfile()
            Dim faders As Form_Faders
            faders = New Form_Faders
            faders.setThisSceneIndex(1)
            faders.Show()

            'open our errors log
            If (FRM_Errors_started) = False Then
                FRM_Errors = New frm_Error
                FRM_Errors_started = True
            End If
            If LoggedErrors.Count > 0 Then
                Log_Error("Found Startup Error", "JS_MAIN", "T1_TCK")
            End If

        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "T1_TCK")
        End Try

        'start UDP watcher
        Try
            ' This block always leaves FRM_Network holding a live window, which the autoload step
            ' below depends on when it calls Start_UdpListener.
            FRM_Network.Show()
            FRM_Network.Select()
        Catch
            FRM_Network = New JS_Network
            FRM_Network.Show()
            FRM_Network.Select()
        End Try

        Try
            ' Autoload runs only when js_autoload.YES exists; any exception in it is swallowed
            ' silently, and later steps in the block are skipped.
            If Check_if_file_exists("js_autoload.YES") Then
                'do auto connect
                'load network
                FRM_Network.Start_UdpListener()

                'load last file state
                MenuItem20_Click(sender, e) 'LOADS NEXT SHOW

                'open up usb setting
                open_usbsettings()

                'now just open our Outout DMX window
                FRM_DMX_OUTPUT = New DMX_Output
                FRM_DMX_OUTPUT.Show()
                FRM_DMX_OUTPUT.Select()
            End If
        Catch
        End Try

        Timer1.Dispose()

        ' Runs whether or not startup succeeded, because it sits outside every Try.
        PRINOREN.ReCalc_Chan_Color_Group()

    End Sub

    ''' <summary>
    ''' Keeps Checked and BackColor in step with element 1 of DMX_BLACKOUT. It is called from the
    ''' click, the key handler and Gui_update, so changes made elsewhere also show up here.
    ''' </summary>
    Private Sub Gui_blackoutbtn_refresh()
        'check for our blackout flag. If off bac kcolor grey, if blackout flag, backcolor red
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            btn_blackout.Checked = True
            btn_blackout.BackColor = Color.Red
        Else
            btn_blackout.Checked = False
            btn_blackout.BackColor = Color.LightGray
        End If
    End Sub
    ''' <summary>
    ''' Called each second from Gui_update. Output counts as connected if RS232_device1 is open or
    ''' GET_DMX_ARTNETTX_enabled is true; input reflects RS232_device2 only.
    ''' </summary>
    Public Sub Gui_DMX_Comm_Status_Refresh()
        ' Or, not OrElse, is used, so GET_DMX_ARTNETTX_enabled is called even when the serial port
        ' is open. The buttons are reached through FRM_MAIN rather than Me, so the form held by
        ' that global is the one updated.
        If PRINOREN.RS232_device1.IsOpen = True Or PRINOREN.GET_DMX_ARTNETTX_enabled() = True Then
            FRM_MAIN.Btn_dmxout.BackColor = Color.LightGreen
            FRM_MAIN.Btn_dmxout.ForeColor = Color.Black
        Else
            FRM_MAIN.Btn_dmxout.BackColor = Color.Red
            FRM_MAIN.Btn_dmxout.ForeColor = Color.White
        End If

        If PRINOREN.RS232_device2.IsOpen = True Then
            FRM_MAIN.Btn_dmxin.BackColor = Color.LightGreen
            FRM_MAIN.Btn_dmxin.ForeColor = Color.Black
        Else
            FRM_MAIN.Btn_dmxin.BackColor = Color.Red
            FRM_MAIN.Btn_dmxin.ForeColor = Color.White
        End If
    End Sub


    Private Sub btn_blackout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_blackout.Click
        ' Reads the current flag and sets its opposite, then refreshes at once instead of waiting
        ' for the next Gui_update tick.
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If
        Gui_blackoutbtn_refresh()
    End Sub

    ''' <summary>
    ''' Enter released while the button has focus toggles blackout, the same as a click. Space
    ''' already clicks it, and other keys, such as the Tab that moved focus here, leave it alone.
    ''' </summary>
    Private Sub btn_blackout_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_blackout.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If PRINOREN.DMX_BLACKOUT(1) = True Then
            PRINOREN.BLACKOUT_SET(False)
        Else
            PRINOREN.BLACKOUT_SET(True)
        End If
        Gui_blackoutbtn_refresh()
    End Sub

    Private Sub JS_MAIN_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'allow it, close down all devices
        If PRINOREN.RS232_device1.IsOpen = True Or PRINOREN.GET_DMX_ARTNETTX_enabled() = True Then
            e.Cancel = True
            MsgBox("Please Close Output Device Before Exiting.")
            Exit Sub
        End If
        ' The tray icon is disposed before End so it does not remain in the notification area
        ' after the process stops.
        NotifyIcon1.Dispose()
        NotifyIcon1 = Nothing
        End
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        'open up the DMX_TER form
        Try
            FRM_DMXTESTER.Show()
            FRM_DMXTESTER.Select()
        Catch
            FRM_DMXTESTER = New DMX_TEST
            FRM_DMXTESTER.Show()
            FRM_DMXTESTER.Select()
        End Try
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        'CLEAR OUT STUCK FLASH AS STATIC ON IN FLOOR MAP. ITS FLASHING THEREFORE WE WANT TO JUST STOP IT
        PRINOREN.Set_flashlevelRESET() 'we are using the one that is found/modded on disk
        ' The three resets run in this order with no error handling, so an exception in one skips
        ' the rest.
        PRINOREN.Set_flashlevelRESET_program()
        PRINOREN.Set_flashlevel(1, 0)
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        Try
            FRM_softpatch.Show()
            FRM_softpatch.Select()
        Catch
            FRM_softpatch = New J_Softpatch
            FRM_softpatch.Show()
            FRM_softpatch.Select()
        End Try
    End Sub

    ''' <summary>
    ''' Gui_update is only enabled by Timer1_Tick, so these indicators start refreshing after
    ''' startup.
    ''' </summary>
    Private Sub Gui_update_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Gui_update.Tick
        Gui_blackoutbtn_refresh()
        Gui_DMX_Comm_Status_Refresh()
    End Sub

    ''' <summary>
    ''' Public and shared by the USB menu item, both status buttons and the autoload path.
    ''' </summary>
    Public Sub open_usbsettings()
        Try
            FRM_USB_STUFF.Show()
            FRM_USB_STUFF.Select()
        Catch
            FRM_USB_STUFF = New USB_Stuff
            FRM_USB_STUFF.Show()
            FRM_USB_STUFF.Select()
        End Try
    End Sub

    Private Sub Btn_dmxin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_dmxin.Click
        open_usbsettings()
    End Sub

    Private Sub Btn_dmxout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_dmxout.Click
        open_usbsettings()
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        'open our crossfades
        Try
            Dim crossfaders As New Form_CrossFaders
            crossfaders.Show()

        Catch ex As Exception
            Log_Error(ex.Message, "JS_MAIN", "MI38.Frm_crossfaders")
        End Try

    End Sub

    Private Sub JS_MAIN_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' APP_MINIMIZED mirrors the window state on every resize; MenuItem47_Click also clears it
        ' when restoring from the tray.
        If Me.WindowState = FormWindowState.Minimized Then
            APP_MINIMIZED = True
        Else
            APP_MINIMIZED = False
        End If
    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Try
            FRM_SHOWplayer.Show()
            FRM_SHOWplayer.Select()
        Catch
            FRM_SHOWplayer = New Show_Player
            FRM_SHOWplayer.Show()
            FRM_SHOWplayer.Select()
        End Try
    End Sub
    'open our errors log
    Public Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        ' Unlike the other window menus, the existing frm_Error is reused on every click rather
        ' than being rebuilt in a Catch.
        If (FRM_Errors_started) = False Then
            FRM_Errors = New frm_Error
            FRM_Errors_started = True
        End If
        FRM_Errors.Show()
    End Sub

    Private Sub Lbl_upgrade_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_upgrade.TextChanged
        'when this object changes, add more size to our main form
        If Lbl_upgrade.Text <> "" Then
            Me.Height = Me.Height + 12

        End If

    End Sub

    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        Dim macros As New Macro_Cues
        macros.Show()

    End Sub

    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        'show our network

        Try
            FRM_Network.Show()
            FRM_Network.Select()
        Catch ex As Exception
            FRM_Network = New JS_Network
            FRM_Network.Show()
            FRM_Network.Select()

        End Try
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
    End Sub

    Private Sub MenuItem43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
    End Sub

    Private Sub MenuItem45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        MsgBox("disabled in this realese")
        Exit Sub
    End Sub

    Private Sub MenuItem46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem46.Click
        MsgBox("disabled in this realese")
        Exit Sub
    End Sub

    Private Sub MenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem47.Click
        ' Restoring from the tray clears the minimized flag, shows and activates FRM_MAIN, then
        ' disposes NotifyIcon1 to remove the tray icon.
        APP_MINIMIZED = False   'we no longer care cause we are on screen now
        FRM_MAIN.Show()
        FRM_MAIN.Activate()
        NotifyIcon1.Dispose()
    End Sub

    Private Sub MenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        ' Cancel or empty input, text that is not a number, and values beyond Short's range all
        ' make CShort throw, which jumps to BADERROR inside the If, so they get the same message
        ' as an out-of-range number.
        On Error GoTo BADERROR
        Dim CheckValue As Short = CShort(InputBox("Width of channels in output window (8-64)", "Input", PRINOREN.GUI_Output_chanwidth))

        ' Only 8 to 64 inclusive is stored. For example, "100" converts but fails this test, and
        ' "abc" reaches the message through the error handler.
        If (CheckValue > 64 Or CheckValue < 8) Then
BADERROR:
            MsgBox("ERROR: Must be between 8 and 64")
            Exit Sub
        End If
        PRINOREN.GUI_Output_chanwidth = CheckValue

    End Sub

End Class
