''' <summary>
''' Tools Set 1, the Lighting CLI, the DMX Tester, the Soft-Patch window and Macro_Cues.
''' </summary>
<Collection("Program")>
Public Class ToolsTests
    <Fact> Public Sub Tools_Set_1_stores_scene_1_as_a_cue_and_loads_it_back()
        Dim show As String = TestProgram.NewShow()
        PRINOREN.Setlevel_ChannelDMX(1, 6, 90)
        TestProgram.OnUi(Sub()
                             ' Tools Set 1 saves scene 1 at memory 3 as cue_mem3.txt in the show
                             ' folder; the scroll bar then picks memory 3 to load back into scene
                             ' 1.
                             FRM_MAIN.MenuItem14.PerformClick()
                             FRM_JS_TOOLS1.mem_location.Value = 3
                             FRM_JS_TOOLS1.Button11.PerformClick()
                             Assert.True(System.IO.File.Exists(System.IO.Path.Combine(show, "cue_mem3.txt")))
                             PRINOREN.Setlevel_ChannelDMX(1, 6, 0)
                             FRM_JS_TOOLS1.VScrollBar1.Value = 3
                             FRM_JS_TOOLS1.Load_mem1_X.PerformClick()
                             Assert.Equal(90, PRINOREN.Scene_Levels(1, 6))
                             FRM_JS_TOOLS1.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub Circle_effect_keeps_its_four_channels_within_0_to_255()
        TestProgram.NewShow()
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem14.PerformClick()
                             ' There are eighty direct ticks of the effect timer; on each one the
                             ' four flash program values stay within 1 to 256, and channels 4 and
                             ' 20 together make 255, one rising as the other falls.
                             For tick As Integer = 1 To 80
                                 TestProgram.CallPrivate(FRM_JS_TOOLS1, "Tmr_Effect1_Tick", Nothing, EventArgs.Empty)
                                 For Each chan As Integer In New Integer() {4, 5, 20, 21}
                                     Assert.InRange(PRINOREN.DMX_Flash_Program(chan), 1S, 256S)
                                 Next
                                 Assert.Equal(255, PRINOREN.DMX_Output_Levels(4) + PRINOREN.DMX_Output_Levels(20))
                             Next
                             FRM_JS_TOOLS1.Close()
                         End Sub)
        ' Closing the window brings channel 4's program value back to 0.
        Assert.Equal(0, PRINOREN.DMX_Flash_Program(4))
    End Sub

    <Fact> Public Sub Lighting_CLI_sets_values_percents_and_lists_a_bad_line()
        TestProgram.NewShow()
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem11.PerformClick()
                             Dim cli As RAW_commands = FRM_RAW_COMMANDS
                             ' These are the lines the list holds before any command, so the
                             ' checks count only what the commands add.
                             Dim help As Integer = cli.ListBox1.Items.Count
                             cli.check_percent.Checked = False
                             cli.TXT_input.Text = "5=200"
                             cli.Button1.PerformClick()
                             Assert.Equal(200, PRINOREN.Scene_Levels(1, 5))
                             cli.check_percent.Checked = True
                             cli.RadioButton2.Checked = True
                             cli.TXT_input.Text = "7=50"
                             cli.Button1.PerformClick()
                             ' With percent on, 50 becomes 128, half of 255 rounded up, in scene
                             ' 2, which RadioButton2 picks.
                             Assert.Equal(128, PRINOREN.Scene_Levels(2, 7))
                             ' A channel with no value is the bad line: it adds a third list entry
                             ' but no echo like the two before it.
                             cli.TXT_input.Text = "7"
                             cli.Button1.PerformClick()
                             Assert.Equal({"5<=200", "7<=50%"}, cli.ListBox1.Items.Cast(Of Object).Skip(help).Take(2).Select(Function(item) CStr(item)))
                             Assert.Equal(help + 3, cli.ListBox1.Items.Count)
                             ' Button2 clears only the scene the radio buttons pick, so scene 2's
                             ' channel 7 goes to 0 while scene 1 still sends 200 on channel 5.
                             cli.Button2.PerformClick()
                             Assert.Equal(0, PRINOREN.Scene_Levels(2, 7))
                             Assert.Equal(200, PRINOREN.DMX_Output_Levels(5))
                             cli.RadioButton1.Checked = True
                             cli.Button2.PerformClick()
                             Assert.Equal(0, PRINOREN.DMX_Output_Levels(5))
                             cli.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub DMX_Tester_sets_one_channel_over_the_scenes_until_closed()
        TestProgram.NewShow()
        FRM_DMXTESTER = Nothing
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem33.PerformClick()
                             FRM_DMXTESTER.test_address.Value = 7
                             FRM_DMXTESTER.test_level.Value = 99
                             ' The tester's level reaches the output at once, with no scene
                             ' holding channel 7.
                             Assert.Equal(99, PRINOREN.DMX_Output_Levels(7))
                             FRM_DMXTESTER.Close()
                         End Sub)
        ' Once the tester closes, channel 7 falls back to its scene level, which is 0.
        Assert.Equal(0, PRINOREN.DMX_Output_Levels(7))
    End Sub

    <Fact> Public Sub Soft_Patch_window_maps_a_soft_channel_of_page_2()
        TestProgram.NewShow()
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem37.PerformClick()
                             FRM_softpatch.Softpatch_StartPage.Value = 2
                             ' Setting Value from code raises no Scroll event, so the handler is
                             ' called by hand to redraw the page.
                             TestProgram.CallPrivate(FRM_softpatch, "Softpatch_StartPage_Scroll", Nothing, EventArgs.Empty)
                             Dim boxes() As NumericUpDown = TestProgram.GetPrivate(FRM_softpatch, "chanmap")
                             ' On page 2, box 1 maps soft channel 17, so the 300 typed into it is
                             ' expected on that channel.
                             Assert.Equal(17D, boxes(1).Value)
                             boxes(1).Value = 300
                             FRM_softpatch.Close()
                         End Sub)
        Assert.Equal(300, PRINOREN.DMX_CHAN_PATCH(17))
    End Sub

    <Fact> Public Sub Macro_Cues_button_loads_its_cue_into_scene_1()
        TestProgram.NewShow()
        PRINOREN.Setlevel_ChannelDMX(2, 9, 60)
        ' Scene 2's levels are saved as memory 5, and the button is expected to load them into
        ' scene 1, not scene 2.
        SAVE_SCENE_CUE_FILE(2, "cue_mem", "5")
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem40.PerformClick()
                             Dim macros As Macro_Cues = Application.OpenForms.OfType(Of Macro_Cues)().Last()
                             Dim buttons() As Button = TestProgram.GetPrivate(macros, "ChanBtn")
                             ' Button index 4 is labelled 5, the memory saved above.
                             Assert.Equal("5", buttons(4).Text)
                             TestProgram.CallPrivate(macros, "ChanFlash_MouseDown", buttons(4), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                             macros.Close()
                         End Sub)
        Assert.Equal(60, PRINOREN.Scene_Levels(1, 9))
    End Sub
End Class
