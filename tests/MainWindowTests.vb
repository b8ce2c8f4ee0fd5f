Imports System.IO

''' <summary>
''' The main window: start, auto-connect, blackout and device buttons, exit, error log,
''' stuck flash, About and the tray menu.
''' </summary>
<Collection("Program")>
Public Class MainWindowTests
    <Fact> Public Sub Start_loads_lights_txt_of_the_show_folder()
        Dim show As String = TestProgram.NewShow()
        ' Two lights, one per line: Spot on channels 1 to 8 and Led on 9 to 12.
        File.WriteAllText(Path.Combine(show, "lights.txt"), "LIGHT$1@8@Spot@0;" & vbCrLf & "LIGHT$9@4@Led@255;" & vbCrLf)
        LOAD_Lights_fromfile()
        Assert.Equal(2, PRINOREN.MY_Lights.num_lights)
        Assert.Equal("Led", PRINOREN.MY_Lights.lights(1).name)
        ' Channel 9, where Led starts, is coloured DeepSkyBlue, while channel 10 inside it stays
        ' LightGray.
        Assert.Equal(Color.DeepSkyBlue, PRINOREN.Chan_Color_Group(9))
        Assert.Equal(Color.LightGray, PRINOREN.Chan_Color_Group(10))
        ' Both lines parsed, so nothing reached the error log.
        Assert.Empty(TestProgram.NewErrors())
    End Sub

    <Fact> Public Sub Autoload_file_loads_the_show_and_opens_settings_and_output_1()
        Dim show As String = TestProgram.NewShow()
        File.WriteAllText(Path.Combine(show, "settings.txt"), "SETCOMMOUT$7;SETCOMMIN$8;SETACTIVE$99;")
        File.WriteAllText(Path.Combine(show, "js_autoload.YES"), "")
        ' Cleared so the Visible check below reads the output window this start creates.
        FRM_DMX_OUTPUT = Nothing
        ' The start runs again: its listener takes the place of the first.
        TestProgram.OnUi(Sub()
                             FRM_Network.Stop_UdpListener()
                             TestProgram.CallPrivate(FRM_MAIN, "Timer1_Tick", FRM_MAIN, EventArgs.Empty)
                         End Sub)
        ' The load runs off the UI thread, so the test polls the active count: SETACTIVE$99 reads
        ' back as 100.
        TestProgram.WaitFor(Function() PRINOREN.Get_ActiveCount() = 100)
        ' SETCOMMIN$8 set the input device's port.
        Assert.Equal(8, PRINOREN.RS232_device2.Port)
        TestProgram.OnUi(Sub()
                             Assert.True(FRM_USB_STUFF.Visible)
                             Assert.True(FRM_DMX_OUTPUT.Visible)
                             FRM_DMX_OUTPUT.Close()
                             FRM_USB_STUFF.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub Blackout_toggles_outputs_and_device_buttons_show_state_and_open_settings()
        TestProgram.NewShow()
        PRINOREN.Setlevel_ChannelDMX(1, 2, 200)
        TestProgram.OnUi(Sub() TestProgram.CallPrivate(FRM_MAIN, "btn_blackout_Click", FRM_MAIN, EventArgs.Empty))
        Assert.Equal(0, PRINOREN.DMX_Output_Levels(2))
        TestProgram.OnUi(Sub() TestProgram.CallPrivate(FRM_MAIN, "btn_blackout_Click", FRM_MAIN, EventArgs.Empty))
        ' Blackout zeroes channel 2's output while scene 1 keeps its 200, so the second click
        ' restores it.
        Assert.Equal(200, PRINOREN.DMX_Output_Levels(2))
        ' Space has clicked the focused button already; its release adds no second toggle.
        TestProgram.OnUi(Sub() TestProgram.CallPrivate(FRM_MAIN, "btn_blackout_KeyUp", FRM_MAIN.btn_blackout, New KeyEventArgs(Keys.Space)))
        Assert.False(PRINOREN.DMX_BLACKOUT(1))

        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            TestProgram.OnUi(Sub()
                                 FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
                                 ' With output open and input closed, the refresh colours the
                                 ' output button LightGreen and the input button Red.
                                 Assert.Equal(Color.LightGreen, FRM_MAIN.Btn_dmxout.BackColor)
                                 Assert.Equal(Color.Red, FRM_MAIN.Btn_dmxin.BackColor)
                             End Sub)
            PRINOREN.RS232_device1.Close()
        End Using
        TestProgram.OnUi(Sub()
                             FRM_MAIN.Btn_dmxin.PerformClick()
                             Assert.True(FRM_USB_STUFF.Visible)
                             FRM_USB_STUFF.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub Exit_and_closing_are_refused_while_output_or_ArtNet_is_on()
        TestProgram.NewShow()
        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            ' MenuItem2 is refused while the port is open. Then closing the main window is refused
            ' with Art-Net TX on. Both refusals give the same message, which TestProgram.Said
            ' records.
            TestProgram.OnUi(Sub() FRM_MAIN.MenuItem2.PerformClick())
            PRINOREN.RS232_device1.Close()
        End Using
        PRINOREN.Set_DMX_ARTNETTX_enabled(True)
        TestProgram.OnUi(Sub() FRM_MAIN.Close())
        PRINOREN.Set_DMX_ARTNETTX_enabled(False)
        Assert.Equal({"Please Close Output Device Before Exiting.", "Please Close Output Device Before Exiting."}, TestProgram.Said)
        TestProgram.OnUi(Sub() Assert.True(FRM_MAIN.Visible))
    End Sub

    <Fact> Public Sub Show_Logged_errors_lists_entries_and_closing_only_hides()
        TestProgram.NewShow()
        Log_Error("first", "T", "One", True)
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem32.PerformClick()
                             Assert.True(FRM_Errors.Visible)
                             ' The entry shows as <T.One>first: the second and third arguments go
                             ' in angle brackets before the message.
                             Assert.EndsWith("<T.One>first" & vbCrLf, FRM_Errors.txt_errors.Text)
                             FRM_Errors.Close()
                             ' Close only hides, so FRM_Errors stays the same form and keeps its
                             ' text.
                             Assert.False(FRM_Errors.Visible)
                         End Sub)
        ' Logged from a worker thread, as the show load and the listeners do.
        Log_Error("second", "T", "Two")
        ' Logging from the test thread shows the window again through the main window's thread, so
        ' the test waits for it.
        TestProgram.WaitFor(Function() FRM_Errors.Visible)
        ' Each entry appears once, because Show appended only the entry logged since it last
        ' showed.
        TestProgram.OnUi(Sub() Assert.EndsWith("<T.One>first" & vbCrLf & "<T.Two>second" & vbCrLf, FRM_Errors.txt_errors.Text))
        TestProgram.OnUi(Sub() FRM_Errors.Close())
    End Sub

    <Fact> Public Sub Clear_Stuck_Flash_clears_flash_and_program_levels()
        TestProgram.NewShow()
        PRINOREN.Set_flashlevelTEST(3, 100)
        PRINOREN.Set_flashlevelTEST_program(4, 50)
        ' Flash and program flash are separate levels; program flash 50 reaches channel 4's
        ' output.
        Assert.Equal(50, PRINOREN.DMX_Output_Levels(4))
        TestProgram.OnUi(Sub() FRM_MAIN.MenuItem36.PerformClick())
        Assert.Equal(0, PRINOREN.DMX_Flash(3))
        Assert.Equal(0, PRINOREN.DMX_Flash_Program(4))
        ' MenuItem36 clears both levels, and the output of channel 3 follows back to 0.
        Assert.Equal(0, PRINOREN.DMX_Output_Levels(3))
    End Sub

    <Fact> Public Sub About_shows_the_version()
        TestProgram.Start()
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem22.PerformClick()
                             Dim about As form_about = Application.OpenForms.OfType(Of form_about)().Last()
                             ' The expected text is read from exe_version.txt in the working
                             ' folder.
                             Assert.Equal("Version : " & File.ReadAllText("exe_version.txt"), about.lbl_Version.Text)
                             about.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub Tray_Open_brings_the_main_window_back()
        TestProgram.Start()
        ' Set by hand; the tray's Open must show the window and clear the flag.
        APP_MINIMIZED = True
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem47.PerformClick()
                             Assert.True(FRM_MAIN.Visible)
                         End Sub)
        Assert.False(APP_MINIMIZED)
    End Sub
End Class
