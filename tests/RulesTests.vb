''' <summary>
''' Output mixing, Enttec frames, the settings parser, cue files and the
''' console conversions.
''' </summary>
<Collection("Program")>
Public Class OutputCalcTests
    <Fact> Public Sub Blackout_wins_over_scenes_and_flash()
        Dim dmx As New DMX_Data
        dmx.Setlevel_ChannelDMX(1, 1, 200)
        dmx.Set_flashlevelTEST(2, 255)
        ' Blackout is set last, after a scene level and a flash, and both channels are still
        ' expected at 0.
        dmx.BLACKOUT_SET(True)
        Assert.Equal(0, dmx.DMX_Output_Levels(1))
        Assert.Equal(0, dmx.DMX_Output_Levels(2))
    End Sub

    <Fact> Public Sub Each_channel_takes_the_highest_scene_after_its_master_and_the_grand_master()
        Dim dmx As New DMX_Data
        dmx.Setcross_PREVIEW_fromGUI(0, 3)
        dmx.Setcross_PREVIEW_fromGUI(1, 4)
        dmx.SetSceneMasterlevel_fromGUI(2, 255)
        dmx.Setlevel_ChannelDMX(1, 5, 100)
        dmx.Setlevel_ChannelDMX(2, 5, 200)
        ' Scene 2 at master 102 gives 200 * 102 / 255 = 80 on channel 5, below scene 1's 100 at
        ' full master, so the higher value, 100, is sent.
        dmx.SetSceneMasterlevel_fromGUI(2, 102)
        Assert.Equal(100, dmx.DMX_Output_Levels(5))
        dmx.SetGrandMasterlevel_fromGUI(128)
        ' The grand master then scales the winner: 100 * 128 / 255 is about 50.2, read as 50.
        Assert.Equal(50, dmx.DMX_Output_Levels(5))
    End Sub

    <Fact> Public Sub Crossfade_pair_is_mixed_by_the_crossfader()
        Dim dmx As New DMX_Data
        dmx.Setlevel_ChannelDMX(1, 1, 200)
        dmx.Setlevel_ChannelDMX(2, 1, 100)
        dmx.SetScenecrossfadelevel_fromGUI(128, 1, 2)
        ' Crossfader 128 gives the masters 128 and 127, which sum to 255; 200 * 128 / 255 is about
        ' 100 and 100 * 127 / 255 is about 50, and the expected 150 shows the pair's two scenes
        ' add.
        Assert.Equal(150, dmx.DMX_Output_Levels(1))
        Assert.Equal(128, dmx.Scene_Level_Master(1))
        Assert.Equal(127, dmx.Scene_Level_Master(2))
        dmx.SetSceneMasterlevel_fromGUI(1, 255)
        ' Scene 1 is back at full master and the crossfader now works on scenes 2 and 3, so
        ' channel 1 reads scene 1's 200.
        dmx.SetScenecrossfadelevel_fromGUI(64, 2, 3)
        Assert.Equal(200, dmx.DMX_Output_Levels(1))
    End Sub

    <Fact> Public Sub Program_level_sets_the_channel_and_flash_wins_over_it()
        Dim dmx As New DMX_Data
        dmx.Setlevel_ChannelDMX(1, 4, 200)
        ' A program level of 30 replaces the scene's 200 instead of the higher of the two being
        ' kept.
        dmx.Set_flashlevelTEST_program(4, 30)
        Assert.Equal(30, dmx.DMX_Output_Levels(4))
        dmx.Set_flashlevelTEST(4, 90)
        Assert.Equal(90, dmx.DMX_Output_Levels(4))
    End Sub

    <Fact> Public Sub Master_at_an_end_moves_the_crossfader_of_its_pair()
        Dim dmx As New DMX_Data
        ' Master 2 at 255 puts crossfader 0 at 0 and master 1 at 255 puts it at 255; master 3,
        ' outside that pair, leaves it where it was.
        dmx.SetSceneMasterlevel_fromGUI(2, 255)
        Assert.Equal(0, dmx.DMX_Crossfader_Effect(0))
        dmx.SetSceneMasterlevel_fromGUI(1, 255)
        Assert.Equal(255, dmx.DMX_Crossfader_Effect(0))
        dmx.SetSceneMasterlevel_fromGUI(3, 0)
        Assert.Equal(255, dmx.DMX_Crossfader_Effect(0))
    End Sub

    <Fact> Public Sub Soft_patch_ignores_channels_and_targets_out_of_range_and_regroups_colours()
        Dim dmx As New DMX_Data
        ' Channel 0, channel 513, target 514 and target 0 are all out of range, so channels 5 and
        ' 6 keep their own numbers as targets.
        dmx.Set_dmx_softpatch(0, 9)
        dmx.Set_dmx_softpatch(513, 9)
        dmx.Set_dmx_softpatch(5, 514)
        dmx.Set_dmx_softpatch(6, 0)
        Assert.Equal(5, dmx.DMX_CHAN_PATCH(5))
        Assert.Equal(6, dmx.DMX_CHAN_PATCH(6))
        dmx.Set_dmx_softpatch(1, 10)
        dmx.Set_dmx_softpatch(2, 11)
        dmx.Set_dmx_softpatch(3, 20)
        dmx.Set_dmx_softpatch(4, 513)
        ' Index 0 is skipped as channels start at 1; targets 10 and 20 share a colour, 11 gets
        ' another, and 513, which was accepted, gets a third.
        Assert.Equal({Color.DeepSkyBlue, Color.LightGray, Color.DeepSkyBlue, Color.White}, dmx.Chan_Color_Group.Skip(1).Take(4))
    End Sub
End Class

<Collection("Program")>
Public Class EnttecFrameTests
    <Fact> Public Sub TX_DMX_and_the_blackout_frame_count_over_255_as_low_and_high_byte()
        TestProgram.NewShow()
        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            Try
                ' 512 channels and the start code: 513 is 1 plus 2 * 256.
                PRINOREN.Set_ActiveCount(512)
                PRINOREN.Setlevel_ChannelDMX(1, 512, 9)
                PRINOREN.TX_DMX()
                ' The 518 bytes are start byte 126, label 6, two length bytes, start code 0, 512
                ' levels and end byte 231; channel n sits at index 4 + n, so channel 512 is at
                ' 516.
                Dim frame() As Byte = pair.Receive(518)
                Assert.Equal(New Byte() {126, 6, 1, 2, 0}, frame.Take(5))
                Assert.Equal(9, frame(516))
                Assert.Equal(231, frame(517))
                PRINOREN.Send_DMX_black()
                frame = pair.Receive(518)
                Assert.Equal(New Byte() {126, 6, 1, 2, 0}, frame.Take(5))
                Assert.Equal(0, frame(516))
                Assert.Equal(231, frame(517))
            Finally
                PRINOREN.RS232_device1.Close()
            End Try
        End Using
    End Sub

    <Fact> Public Sub Label_9_frame_sets_the_changed_channels_of_its_block()
        TestProgram.NewShow()
        Using pair As New SerialPair(8)
            PRINOREN.RS232_device2.Port = 8
            PRINOREN.RS232_device2.Open()
            PRINOREN.RS232_device2.EnableEvents()
            Try
                ' Block 1 (channels 8 to 47), flags for channels 9 and 11, then their values.
                pair.Send(New Byte() {126, 9, 8, 0, 1, 10, 0, 0, 0, 0, 70, 80, 231})
                ' The frame is handled when it arrives, so the test waits on the last value
                ' instead of reading at once, and channel 10, whose flag is clear, is expected to
                ' stay 0.
                TestProgram.WaitFor(Function() PRINOREN.Scene_Levels(1, 11) = 80)
                Assert.Equal(70, PRINOREN.Scene_Levels(1, 9))
                Assert.Equal(0, PRINOREN.Scene_Levels(1, 10))
            Finally
                PRINOREN.RS232_device2.Close()
            End Try
        End Using
    End Sub
End Class

<Collection("Program")>
Public Class ParserTests
    ''' <summary>
    ''' Each parse gets a fresh parser bound to the given settings with its error text cleared; Main
    ''' returns the collected errors.
    ''' </summary>
    Private Shared Function Parse(ByVal text As String, ByVal settings As JS_Settings) As String
        Dim parser As New JS_Settings_Parser
        parser.SETscript(settings)
        parser.clearerror()
        Return parser.Main(text)
    End Function

    <Fact> Public Sub Unknown_command_is_collected_and_the_rest_loads()
        Dim settings As New JS_Settings
        ' The unknown FOG line comes back in the returned text followed by CR LF, while SETACTIVE
        ' after it still sets 40 active channels.
        Assert.Equal("Unknown Type: FOG$1;" & vbCrLf, Parse("FOG$1;SETACTIVE$40;", settings))
        Assert.Equal(40, settings.DMX_max_active_chan)
    End Sub

    <Fact> Public Sub Bad_lines_throw_as_the_parser_says()
        Assert.Equal("Parse Error MAPCHAN - Invalid Chan514", Assert.ThrowsAny(Of Exception)(Function() Parse("MAPCHAN$514@1;", New JS_Settings)).Message)
        Assert.Equal("Parse Error SETLABEL", Assert.ThrowsAny(Of Exception)(Function() Parse("SETLABEL$1@a@b;", New JS_Settings)).Message)
        Assert.IsType(Of ArgumentOutOfRangeException)(Assert.ThrowsAny(Of Exception)(Function() Parse("SETACTIVE;", New JS_Settings)))
    End Sub

    <Fact> Public Sub Main_startup_reads_Startup_Project()
        Dim settings As New JS_Settings
        Dim parser As New JS_Settings_Parser
        parser.SETscript(settings)
        parser.clearerror()
        Assert.Equal("", parser.Main_startup("Startup_Project$Gig2;"))
        Assert.Equal("Gig2", settings.Startup_Project)
    End Sub
End Class

<Collection("Program")>
Public Class CueFileTests
    <Fact> Public Sub Saved_cue_loads_back_into_another_scene()
        TestProgram.NewShow()
        PRINOREN.Setlevel_ChannelDMX(1, 12, 33)
        SAVE_SCENE_CUE_FILE(1, "cue", "12")
        ' Scene 1's cue loads into scene 3, so the file carries levels that are not tied to the
        ' scene they were saved from.
        Assert.True(LOAD_SCENE_CUE_FILE(3, "cue", "12", False))
        Assert.Equal(33, PRINOREN.Scene_Levels(3, 12))
    End Sub

    <Fact> Public Sub Missing_cue_is_silent_with_ignore_error_and_logged_without()
        TestProgram.NewShow()
        LOAD_SCENE_CUE_FILE(1, "cue", "404", True)
        Assert.Empty(TestProgram.NewErrors())
        ' Without ignore error a message box comes up, so the call runs on the main thread, where
        ' the dismisser's timer can answer it.
        TestProgram.OnUi(Sub() LOAD_SCENE_CUE_FILE(1, "cue", "404", False))
        Assert.Equal({"Load Scene Failed"}, TestProgram.Said)
        Assert.Single(TestProgram.NewErrors())
    End Sub
End Class

<Collection("Program")>
Public Class ConsoleTests
    <Fact> Public Sub CONV_frametime_splits_milliseconds_and_overflows_to_zero()
        Dim m, s, f As Byte
        ' 83450 ms is 1 minute and 23.45 seconds, which gives 01, 23 and 45; the last part is in
        ' hundredths.
        Assert.Equal("01:23:45", CONV_frametime(83450, m, s, f))
        Assert.Equal({1, 23, 45}, New Integer() {m, s, f})
        Assert.Equal("00:00:00", CONV_frametime(256L * 60000, m, s, f))
    End Sub

    <Fact> Public Sub CONV_volume_gives_two_digits_and_9_10_for_100()
        Dim d1, d2 As Byte
        CONV_volume(47, d1, d2)
        Assert.Equal({4, 7}, New Integer() {d1, d2})
        CONV_volume(5, d1, d2)
        Assert.Equal({0, 5}, New Integer() {d1, d2})
        CONV_volume(100, d1, d2)
        Assert.Equal({9, 10}, New Integer() {d1, d2})
    End Sub

    <Fact> Public Sub DMC1_commands_carry_their_address_and_data_bytes()
        Dim dmc As New DMC1
        Dim buffer(8) As Byte
        dmc.dmc_digit(buffer, 0, DMC1.lcdside.right, DMC1.lcd_digitplace._9, DMC1.lcd_digitvalue._7)
        dmc.dmc_led(buffer, 3, DMC1.led_option_type.Left_PITCH_light, DMC1.led_Action.LEDon)
        dmc.dmc_symbol(buffer, 6, DMC1.lcd_symbols.Right_PLAY_symbol, DMC1.symbol_Action.sOff)
        ' Each command is three bytes, &H90, an address and a data byte, written at the given
        ' offset; the nine-byte buffer holds three of them.
        Assert.Equal(New Byte() {&H90, &H18, 7, &H90, &HD, 2, &H90, &HC, &H10}, buffer)
        dmc.dmc_progressbar(buffer, 0, DMC1.lcd_progressbar.XXXXX, DMC1.lcd_progressbar_part.left, DMC1.lcdside.left)
        Assert.Equal(New Byte() {&H90, &HF, 63}, buffer.Take(3))
    End Sub

    <Fact> Public Sub DMC1_time_BPM_and_progress_bands_go_out_as_commands()
        TestProgram.NewShow()
        Dim dmc As New DMC1
        Dim port As New Rs232 With {.Port = 9}
        Using pair As New SerialPair(9)
            port.Open()
            Try
                dmc.dmc1_time("01:23:45", DMC1.lcdside.left, port)
                ' Each of the six digits goes out as its own command, at addresses 2 to 7 on the
                ' left side.
                Assert.Equal(New Byte() {&H90, 2, 0, &H90, 3, 1, &H90, 4, 2, &H90, 5, 3, &H90, 6, 4, &H90, 7, 5}, pair.Receive(18))
                dmc.dmc1_Percent_Bar(89, DMC1.lcdside.left, port)
                Assert.Equal(New Byte() {&H90, &HF, 63, &H90, &HF, 29}, pair.Receive(6))
                dmc.dmc1_BPM("128", DMC1.lcdside.right, port)
                ' The BPM digits go to addresses &H18 to &H1A on the right side, and the first of
                ' these is the same address as digit place 9 above.
                Assert.Equal(New Byte() {&H90, &H18, 1, &H90, &H19, 2, &H90, &H1A, 8}, pair.Receive(9))
            Finally
                port.Close()
            End Try
        End Using
    End Sub
End Class
