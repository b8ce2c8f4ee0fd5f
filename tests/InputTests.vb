''' <summary>
''' The scene fader windows, the crossfader window and the FX Runners tap.
''' </summary>
<Collection("Program")>
Public Class InputTests
    <Fact> Public Sub Scene_fader_window_sets_levels_through_the_patch_captions_flash_master_and_pages()
        TestProgram.NewShow()
        ' Soft channel 1 is patched to DMX 10. The first fader and flash button therefore act on
        ' DMX 10, while the caption stays indexed by soft channel 1.
        PRINOREN.Set_dmx_softpatch(1, 10)
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem30.PerformClick()
                             Dim faders As Form_Faders = Application.OpenForms.OfType(Of Form_Faders)().Last()
                             Assert.Equal("SCENE (B)", faders.Text)
                             ' The controls are private, so GetPrivate reads them and CallPrivate
                             ' raises their handlers by hand. Setting a TrackBar's Value raises no
                             ' Scroll of its own.
                             Dim fader As TrackBar = TestProgram.GetPrivate(faders, "ChanFader")(0)
                             fader.Value = 128
                             TestProgram.CallPrivate(faders, "chanfader_Scroll", fader, EventArgs.Empty)
                             ' The window titled SCENE (B) writes scene 2.
                             Assert.Equal(128, PRINOREN.Scene_Levels(2, 10))

                             Dim caption As TextBox = TestProgram.GetPrivate(faders, "Chanlbl")(0)
                             caption.Text = "Spot"
                             ' The caption is taken from the box's text when a key is released.
                             TestProgram.CallPrivate(faders, "Chan_Captions_KeyUp", caption, New KeyEventArgs(Keys.T))
                             Assert.Equal("Spot", PRINOREN.S_captions(1))

                             Dim flash As Button = TestProgram.GetPrivate(faders, "ChanBtn")(0)
                             TestProgram.CallPrivate(faders, "ChanFlash_MouseDown", flash, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                             ' While flash is held, DMX 10 goes to 255 on the output whatever its
                             ' scene level. Releasing it sets its flash level back to 0.
                             Assert.Equal(255, PRINOREN.DMX_Output_Levels(10))
                             TestProgram.CallPrivate(faders, "ChanFlash_MouseUp", flash, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                             Assert.Equal(0, PRINOREN.DMX_Flash(10))

                             Dim master As TrackBar = TestProgram.GetPrivate(faders, "SChanFader")(0)
                             master.Value = 100
                             TestProgram.CallPrivate(faders, "Masterfader_Scroll", master, EventArgs.Empty)
                             ' This window's master fader sets the master of scene 2.
                             Assert.Equal(100, PRINOREN.Scene_Level_Master(2))

                             ' The release of the Tab that moved focus onto blackout leaves it alone.
                             TestProgram.CallPrivate(faders, "btn_blackout_KeyUp", faders.btn_blackout, New KeyEventArgs(Keys.Tab))
                             Assert.False(PRINOREN.DMX_BLACKOUT(1))

                             faders.S_StartPage.Value = 17
                             TestProgram.CallPrivate(faders, "S_StartPage_Scroll", faders.S_StartPage, EventArgs.Empty)
                             ' Moving the start page to 17 relabels the first flash button 17.
                             Assert.Equal("17", flash.Text)
                             faders.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub Crossfader_window_mixes_the_pair_and_sets_the_grand_master()
        TestProgram.NewShow()
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem38.PerformClick()
                             Dim window As Form_CrossFaders = Application.OpenForms.OfType(Of Form_CrossFaders)().Last()
                             Dim faders() As TrackBar = TestProgram.GetPrivate(window, "ChanFader")
                             faders(3).Value = 64
                             TestProgram.CallPrivate(window, "chanfader_Scroll", faders(3), EventArgs.Empty)
                             ' faders(3) is the crossfade: at 64, scene 1's master takes 64 and
                             ' scene 2's takes 255 - 64 = 191, so the pair sums to 255.
                             Assert.Equal(64, PRINOREN.Scene_Level_Master(1))
                             Assert.Equal(191, PRINOREN.Scene_Level_Master(2))
                             faders(4).Value = 100
                             TestProgram.CallPrivate(window, "chanfader_Scroll", faders(4), EventArgs.Empty)
                             ' faders(4) sets grand master 1 directly.
                             Assert.Equal(100, PRINOREN.GrandMaster_Level(1))
                             TestProgram.CallPrivate(window, "btn_blackout_KeyUp", window.btn_blackout, New KeyEventArgs(Keys.Space))
                             ' A Space release toggles nothing, while the Enter release below
                             ' turns blackout on.
                             Assert.False(PRINOREN.DMX_BLACKOUT(1))
                             TestProgram.CallPrivate(window, "btn_blackout_KeyUp", window.btn_blackout, New KeyEventArgs(Keys.Enter))
                             Assert.True(PRINOREN.DMX_BLACKOUT(1))
                             window.Close()
                         End Sub)
    End Sub

    <Fact> Public Sub FX_Runners_tap_faster_than_the_slider_minimum_starts_a_new_measurement()
        TestProgram.OnUi(Sub()
                             Using runners As New Form_FXRunners
                                 ' Two back-to-back taps are milliseconds apart, quicker than the
                                 ' slider's minimum allows. The second tap therefore starts a new
                                 ' measurement instead of setting a speed, and the slider reads
                                 ' 100.
                                 TestProgram.CallPrivate(runners, "Tap1_Click", runners.Tap1, EventArgs.Empty)
                                 TestProgram.CallPrivate(runners, "Tap1_Click", runners.Tap1, EventArgs.Empty)
                                 Assert.Equal(100, runners.HScrollBar1.Value)
                             End Using
                         End Sub)
    End Sub
End Class
