''' <summary>
''' Drives the serial devices end to end against a SerialPair: the test reads the frames the program
''' writes and writes frames for it to read, checking them byte for byte. Each test starts from
''' NewShow, points RS232_device1 or RS232_device2 at the pair's port number and opens it, and the
''' Finally closes the device even when an assertion fails. Frames run from 126 to 231, with the
''' data length in bytes 2 and 3, low byte first. DeviceWindowTests reaches the same devices through
''' the Devices &amp; Settings, DMC-1 and Show Player windows, doing every click on the UI thread
''' through OnUi.
''' </summary>
<Collection("Program")>
Public Class DevicesTests
    <Fact> Public Sub TX_DMX_frame_reaches_the_far_end_byte_for_byte()
        TestProgram.NewShow()
        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            Try
                PRINOREN.Set_ActiveCount(4)
                PRINOREN.Setlevel_ChannelDMX(1, 1, 10)
                PRINOREN.Setlevel_ChannelDMX(1, 3, 200)
                PRINOREN.Setlevel_ChannelDMX(1, 4, 44)
                PRINOREN.TX_DMX()
                ' With 4 active channels the data is the start code plus 4 levels, so the length
                ' bytes read 5, 0. Channel 2 was never set and goes out as 0, giving 0, 10, 0,
                ' 200, 44.
                Assert.Equal(New Byte() {126, 6, 5, 0, 0, 10, 0, 200, 44, 231}, pair.Receive(10))
            Finally
                PRINOREN.RS232_device1.Close()
            End Try
        End Using
    End Sub

    <Fact> Public Sub Received_DMX_frame_lands_in_scene_1()
        TestProgram.NewShow()
        Using pair As New SerialPair(8)
            PRINOREN.RS232_device2.Port = 8
            PRINOREN.RS232_device2.Open()
            PRINOREN.RS232_device2.EnableEvents()
            Try
                ' The length of 5 covers a status byte, the start code and three levels, which
                ' land as channels 1 to 3 of scene 1.
                pair.Send(New Byte() {126, 5, 5, 0, 0, 0, 40, 50, 60, 231})
                ' CommEvent comes from the reader thread, so the test polls until the last level
                ' arrives and only then checks the other two.
                TestProgram.WaitFor(Function() PRINOREN.Scene_Levels(1, 3) = 60)
                Assert.Equal(40, PRINOREN.Scene_Levels(1, 1))
                Assert.Equal(50, PRINOREN.Scene_Levels(1, 2))
                ' A full universe: data length 514 (status, start code, 512 levels) is 2 plus 2 * 256.
                Dim frame(518) As Byte
                ' Level 512 sits at index 517: four header bytes, status at 4, start code at 5 and
                ' levels 1 to 512 at 6 to 517, then the closing byte at 518.
                frame(0) = 126 : frame(1) = 5 : frame(2) = 2 : frame(3) = 2
                frame(517) = 77 : frame(518) = 231
                pair.Send(frame)
                TestProgram.WaitFor(Function() PRINOREN.Scene_Levels(1, 512) = 77)
            Finally
                PRINOREN.RS232_device2.Close()
            End Try
        End Using
    End Sub

    <Fact> Public Sub Output_widget_frame_with_a_level_of_231_lands_whole_in_scene_1()
        TestProgram.NewShow()
        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            PRINOREN.RS232_device1.EnableEvents()
            Try
                ' The first level equals the closing byte 231. Channels 2 and 3 arrive only if the
                ' frame is cut by its length bytes and not at the first 231.
                pair.Send(New Byte() {126, 5, 5, 0, 0, 0, 231, 50, 60, 231})
                TestProgram.WaitFor(Function() PRINOREN.Scene_Levels(1, 3) = 60)
                Assert.Equal(231, PRINOREN.Scene_Levels(1, 1))
                Assert.Equal(50, PRINOREN.Scene_Levels(1, 2))
            Finally
                PRINOREN.RS232_device1.Close()
            End Try
        End Using
    End Sub
End Class

''' <summary>
''' Devices &amp; Settings, the Winamp / DMC-1 window and the Show Player.
''' </summary>
<Collection("Program")>
Public Class DeviceWindowTests
    <Fact> Public Sub Devices_and_Settings_opens_the_port_and_sends_every_change()
        TestProgram.NewShow()
        PRINOREN.Set_ActiveCount(3)
        ' As Art-Net TX leaves it: the connect still turns auto-send on.
        PRINOREN.Set_DMX_autosend(True)
        Using pair As New SerialPair(7)
            TestProgram.OnUi(Sub()
                                 FRM_MAIN.MenuItem15.PerformClick()
                                 FRM_USB_STUFF.usb_com_port.Value = 7
                                 FRM_USB_STUFF.cmd_usb_connect.PerformClick()
                             End Sub)
            Try
                Assert.True(PRINOREN.GET_DMX_autosend())
                ' The connect sends a frame at once, with all three levels at 0, because three
                ' active channels make a data length of 4.
                Assert.Equal(New Byte() {126, 6, 4, 0, 0, 0, 0, 0, 231}, pair.Receive(9))
                PRINOREN.Setlevel_ChannelSoft(1, 2, 44)
                ' Setting soft channel 2 sends a fresh frame by itself, with 44 as channel 2.
                Assert.Equal(New Byte() {126, 6, 4, 0, 0, 0, 44, 0, 231}, pair.Receive(9))
            Finally
                TestProgram.OnUi(Sub()
                                     FRM_USB_STUFF.cmd_usb_end.PerformClick()
                                     FRM_USB_STUFF.Close()
                                 End Sub)
            End Try
        End Using
        Assert.False(PRINOREN.RS232_device1.IsOpen)
    End Sub

    <Fact> Public Sub DMC1_console_gets_its_start_bytes_and_its_keys_drive_the_toggles()
        TestProgram.NewShow()
        Using pair As New SerialPair(9)
            Dim music As frm_music = Nothing
            TestProgram.OnUi(Sub()
                                 FRM_MAIN.MenuItem26.PerformClick()
                                 music = FRM_MUSIC1
                                 music.dmc1comport.Value = 9
                                 music.Button2.PerformClick()
                             End Sub)
            Try
                ' Opening the DMC-1 port sends these three bytes first.
                Assert.Equal(New Byte() {255, 15, 15}, pair.Receive(3))
                pair.Send(New Byte() {144, 82, 64, 127})
                ' The console's bytes are handled on the reader thread, so the test polls
                ' leftmatch instead of asserting at once.
                TestProgram.WaitFor(Function() music.JS_DMC1.leftmatch)
            Finally
                TestProgram.OnUi(Sub() music.Close())
            End Try
        End Using
    End Sub

    <Fact> Public Sub Show_Player_adds_a_cue_captures_scene_A_loads_it_into_B_and_saves_and_loads_the_list()
        Dim show As String = TestProgram.NewShow()
        ' The 150 on channel 3 of scene 1 is what cmd_capA captures and LoadtoB later copies into
        ' scene 2.
        PRINOREN.Setlevel_ChannelDMX(1, 3, 150)
        TestProgram.OnUi(Sub()
                             FRM_MAIN.MenuItem28.PerformClick()
                             Dim player As Show_Player = FRM_SHOWplayer
                             player.Cmd_Edit.PerformClick()
                             player.Button1.PerformClick()
                             player.cueid.Value = 7
                             player.cuedesc.Text = "Open"
                             player.cmd_capA.PerformClick()
                             player.Button3.PerformClick()
                             player.Tree_Cues.SelectedNode = player.Tree_Cues.Nodes(player.Tree_Cues.Nodes.Count - 1)
                             player.LoadtoB.PerformClick()
                             player.cmd_save.PerformClick()
                             player.Button17.PerformClick()
                             player.Tree_Cues.SelectedNode = player.Tree_Cues.Nodes(1)
                             player.Button7.PerformClick()
                             Assert.Equal(2, player.Tree_Cues.Nodes.Count)
                             ' A cue node reads id|time|description|file, with the file named c
                             ' plus the id, so 7 gives c7.txt.
                             Assert.Equal("7|00:00|Open|c7.txt", player.Tree_Cues.Nodes(player.Tree_Cues.Nodes.Count - 1).Text)
                             ' Ticks2Time writes hours, minutes, seconds and milliseconds of the
                             ' time of day: 0 h 1 min 2 s 3 ms gives 00:01:02:003.
                             Assert.Equal("00:01:02:003", player.Ticks2Time(New Date(2001, 1, 1, 0, 1, 2, 3)))
                             player.Close()
                         End Sub)
        Assert.Equal(150, PRINOREN.Scene_Levels(2, 3))
        Assert.Equal({"7|00:00|Open|c7.txt"}, System.IO.File.ReadAllLines(System.IO.Path.Combine(show, "Show_Playlist.txt")))
    End Sub
End Class
