''' <summary>
''' The output width and the DMX Output windows.
''' </summary>
<Collection("Program")>
Public Class OutputTests
    ''' <summary>
    ''' Typing 100 and abc should each bring the same range message, and 16 should be taken without
    ''' one; each input box gets whatever Typed holds when it opens.
    ''' </summary>
    <Fact> Public Sub Output_width_takes_8_to_64_and_refuses_the_rest()
        TestProgram.NewShow()
        For Each typed As String In New String() {"100", "abc", "16"}
            TestProgram.Typed = typed
            TestProgram.OnUi(Sub() FRM_MAIN.MenuItem48.PerformClick())
        Next
        Assert.Equal({"ERROR: Must be between 8 and 64", "ERROR: Must be between 8 and 64"}, TestProgram.Said)
        Assert.Equal(16, PRINOREN.GUI_Output_chanwidth)
    End Sub

    <Fact> Public Sub DMX_Output_windows_show_the_levels()
        TestProgram.NewShow()
        ' Channel 1 is at full in scene 1 and channel 2 is patched onto target 1, so Output 4's
        ' box 2 is expected to show that full level as 100.
        PRINOREN.Setlevel_ChannelDMX(1, 1, 255)
        PRINOREN.Set_dmx_softpatch(2, 1)
        FRM_DMX_OUTPUT4 = Nothing
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem4.PerformClick()
                             ' Calling the tick handler directly refreshes the boxes once, so the
                             ' check does not wait on the timer.
                             TestProgram.CallPrivate(FRM_DMX_OUTPUT, "Timer1_Tick", Nothing, EventArgs.Empty)
                             Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), TestProgram.GetPrivate(FRM_DMX_OUTPUT, "dmxdsp")(1).BackColor.ToArgb())
                             FRM_MAIN.MenuItem10.PerformClick()
                             TestProgram.CallPrivate(FRM_DMX_OUTPUT3, "Timer1_Tick", Nothing, EventArgs.Empty)
                             Assert.Equal("255", TestProgram.GetPrivate(FRM_DMX_OUTPUT3, "dmxdsp")(1).Text)
                             FRM_MAIN.MenuItem16.PerformClick()
                             TestProgram.CallPrivate(FRM_DMX_OUTPUT4, "Timer1_Tick", Nothing, EventArgs.Empty)
                             Assert.Equal("100", TestProgram.GetPrivate(FRM_DMX_OUTPUT4, "dmxdsp")(2).Text)
                             FRM_DMX_OUTPUT.Close()
                             FRM_DMX_OUTPUT3.Close()
                             FRM_DMX_OUTPUT4.Close()
                         End Sub)
        ' The own-thread Output 4 runs on a thread of its own. The main window's thread waits
        ' meanwhile, as Mono's drawing takes one thread at a time.
        ' Closing it and choosing the menu item again opens a new one that follows the levels.
        Dim shown As New List(Of String)
        TestProgram.OnUi(Sub()
                             FRM_DMX_OUTPUT4 = Nothing
                             For Each level As Byte In New Byte() {255, 128}
                                 ' This holds the window from the previous round, or Nothing on
                                 ' the first, so the wait below can tell when a new one has
                                 ' replaced it.
                                 Dim closed As DMX_Output4 = FRM_DMX_OUTPUT4
                                 PRINOREN.Setlevel_ChannelDMX(1, 1, level)
                                 FRM_MAIN.MenuItem25.PerformClick()
                                 ' Both a new instance and a running timer are required before the
                                 ' window is touched from here.
                                 TestProgram.WaitFor(Function() FRM_DMX_OUTPUT4 IsNot closed AndAlso FRM_DMX_OUTPUT4.Timer1.Enabled)
                                 ' Its controls belong to its own thread, so the tick and the read
                                 ' go through Invoke on that window, not through the main thread
                                 ' of OnUi.
                                 FRM_DMX_OUTPUT4.Invoke(New MethodInvoker(Sub()
                                                                              TestProgram.CallPrivate(FRM_DMX_OUTPUT4, "Timer1_Tick", Nothing, EventArgs.Empty)
                                                                              shown.Add(TestProgram.GetPrivate(FRM_DMX_OUTPUT4, "dmxdsp")(2).Text)
                                                                              FRM_DMX_OUTPUT4.Close()
                                                                          End Sub))
                                 ' Join blocks until BlankThread ends, so the next round's click
                                 ' does not overlap the closing window.
                                 BlankThread.Join()
                             Next
                         End Sub)
        ' 255 shows as 100 and 128 as 50, both read as shares of 255 in the same box.
        Assert.Equal({"100", "50"}, shown)
    End Sub
End Class
