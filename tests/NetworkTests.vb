Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' The UDP remote-control listener and its commands, with a peer on 127.0.0.1, and Art-Net.
''' </summary>
<Collection("Program")>
Public Class NetworkTests
    ''' <summary>
    ''' A peer on a free loopback port that the system picks. The 5 s receive timeout makes a
    ''' missing reply fail the test instead of hanging it.
    ''' </summary>
    Private Shared Function Peer() As UdpClient
        Dim client As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        client.Client.ReceiveTimeout = 5000
        Return client
    End Function

    ''' <summary>
    ''' The peer's port goes into SERVER.PING so that replies come back to it.
    ''' </summary>
    Private Shared Function Port(ByVal client As UdpClient) As Integer
        Return CType(client.Client.LocalEndPoint, IPEndPoint).Port
    End Function

    Private Shared Function Reply(ByVal client As UdpClient) As String
        Return Encoding.ASCII.GetString(client.Receive(New IPEndPoint(IPAddress.Any, 0)))
    End Function

    Private Shared Sub Request(ByVal text As String)
        TestProgram.OnUi(Sub() FRM_Network.JS_Parse_NetRequest("127.0.0.1", text & vbCr))
    End Sub

    <Fact> Public Sub Listener_on_11000_takes_a_command_and_shows_it_and_restarts_with_its_window()
        TestProgram.NewShow()
        Using client As UdpClient = Peer()
            Dim data() As Byte = Encoding.ASCII.GetBytes("blackoutON$x" & vbCr)
            ' As under a debugger: a control set from another thread throws.
            Control.CheckForIllegalCrossThreadCalls = True
            Try
                ' This command goes through the real listener on UDP 11000, not through Request.
                client.Send(data, data.Length, "127.0.0.1", 11000)
                TestProgram.WaitFor(Function() PRINOREN.DMX_BLACKOUT(1))
            Finally
                Control.CheckForIllegalCrossThreadCalls = False
            End Try
            Dim shown As String = ""
            ' TextBox1 is read on the UI thread at each poll, until it shows the received command.
            TestProgram.WaitFor(Function()
                                    TestProgram.OnUi(Sub() shown = FRM_Network.TextBox1.Text)
                                    Return shown.StartsWith("blackoutON$x")
                                End Function)

            ' Closing the window ends its listener; the window opened anew listens again.
            Dim closed As JS_Network = FRM_Network
            TestProgram.OnUi(Sub()
                                 closed.Close()
                                 FRM_MAIN.MenuItem42.PerformClick()
                                 shown = FRM_Network.TextBox1.Text
                             End Sub)
            TestProgram.WaitFor(Function() Not closed.UdpClient_Listener_Thread.IsAlive)
            ' The new window's box starts with its listener's start line.
            Assert.Equal("UDP Listen started 11000", shown)
            data = Encoding.ASCII.GetBytes("blackoutOFF$x" & vbCr)
            client.Send(data, data.Length, "127.0.0.1", 11000)
            ' blackoutOFF taking effect shows the new listener has port 11000.
            TestProgram.WaitFor(Function() Not PRINOREN.DMX_BLACKOUT(1))
        End Using
    End Sub

    <Fact> Public Sub Ping_registers_the_peer_and_replies_with_ack_and_version_mismatch()
        TestProgram.NewShow()
        Using client As UdpClient = Peer()
            Request("SERVER.PING$V1d@" & Port(client))
            ' A PING with the same version V1d gets only the ack.
            Assert.Equal("SERVER.PING.ACK$V1d" & vbCr, Reply(client))
            Request("SERVER.PING$V0@" & Port(client))
            Assert.Equal("SERVER.PING.ACK$V1d" & vbCr, Reply(client))
            ' A PING with V0 gets the ack and then VersionMissmatch, in that order, both carrying
            ' V1d.
            Assert.Equal("VersionMissmatch$V1d" & vbCr, Reply(client))
        End Using
    End Sub

    <Fact> Public Sub Getters_reply_with_lights_captions_levels_and_hot_cues()
        TestProgram.NewShow()
        ' One light, a caption on channel 3, level 77 on channel 2 of scene 1, and hot cue 2 saved
        ' as cue_mem2.txt.
        PRINOREN.MY_Lights.addlight(1, 5, "Omega", 255, True)
        PRINOREN.Set_Chan_captions(3, "Wash")
        PRINOREN.Setlevel_ChannelDMX(1, 2, 77)
        SAVE_SCENE_CUE_FILE(1, "cue_mem", "2")
        Using client As UdpClient = Peer()
            Request("SERVER.PING$V1d@" & Port(client))
            ' The ack is read and dropped; the ping registers the peer that the getters answer.
            Reply(client)
            Request("GET_Lights$V1d")
            Dim lights As String = Reply(client)
            Assert.StartsWith("Lights$V1d@<?xml", lights)
            Assert.Contains("<name>Omega</name>", lights)
            Request("GET_Captions$V1d")
            Assert.Contains("<string>Wash</string>", Reply(client))
            Request("GET_DMX_Values$")
            Dim levels() As Byte = client.Receive(New IPEndPoint(IPAddress.Any, 0))
            ' GET_DMX_Values answers with a 530-byte binary packet: 18 header bytes, then channels
            ' 1 to 512, so channel 2 is at index 19.
            Assert.Equal(530, levels.Length)
            Assert.Equal(77, levels(19))
            Request("Check_HotCueExist$1@2")
            ' Check_HotCueExist$1@2 answers once for each cue number from 1 to 2, naming its file
            ' and whether it exists.
            Assert.Equal("FileExist$False@1@cue_mem1.txt" & vbCr, Reply(client))
            Assert.Equal("FileExist$True@2@cue_mem2.txt" & vbCr, Reply(client))
        End Using
    End Sub

    <Fact> Public Sub Scene_commands_set_levels_blackout_and_cues()
        Dim show As String = TestProgram.NewShow()
        PRINOREN.Set_dmx_softpatch(4, 40)
        Request("dmxsoftlevel$2@4@99")
        ' The level was sent for soft channel 4 of scene 2 and lands on DMX 40 through the patch.
        Assert.Equal(99, PRINOREN.Scene_Levels(2, 40))
        Request("blackoutTOGGLE$")
        Assert.True(PRINOREN.DMX_BLACKOUT(1))
        Request("blackoutOFF$")
        Assert.False(PRINOREN.DMX_BLACKOUT(1))

        PRINOREN.MY_Lights.addlight(10, 2, "Par", 0, True)
        PRINOREN.MY_Lights.addlight(20, 2, "Par", 0, True)
        ' Two 2-channel lights start at 10 and 20. The multi command sets the second channel of
        ' each, 11 and 21, to 55 in scene 1.
        Request("dmxsoftmulti1$1@2@1|2@1@55")
        Assert.Equal(55, PRINOREN.Scene_Levels(1, 11))
        Assert.Equal(55, PRINOREN.Scene_Levels(1, 21))
        Request("Record_selective$x@1@2@7")
        ' The recorded cue_mem7.txt holds MAPALLCHAN$513 and only the light at 20, with channel 21
        ' at 55.
        Assert.Equal("MAPALLCHAN$513;" & vbCrLf & "SETDMX$20@0;" & vbCrLf & "SETDMX$21@55;" & vbCrLf, System.IO.File.ReadAllText(System.IO.Path.Combine(show, "cue_mem7.txt")))
        PRINOREN.Setlevel_ChannelDMX(1, 21, 0)
        ' Channel 21 is cleared and channel 3 set, so the cue load can be told apart from what is
        ' already there.
        PRINOREN.Setlevel_ChannelDMX(1, 3, 17)
        TestProgram.OnUi(AddressOf SAVE_SETTINGS_FILE)
        Request("cue_mem$/../7")
        ' A name holding /../ loads no cue, so channel 21 stays 0.
        Assert.Equal(0, PRINOREN.Scene_Levels(1, 21))
        Request("cue_mem$7")
        Assert.Equal(55, PRINOREN.Scene_Levels(1, 21))
        ' The cue restores 21 to 55 and leaves channel 3, which it does not name, at 17. The patch
        ' of 4 to 40 still holds, and 5 maps to itself.
        Assert.Equal(17, PRINOREN.Scene_Levels(1, 3))
        Assert.Equal(40, PRINOREN.DMX_CHAN_PATCH(4))
        Assert.Equal(5, PRINOREN.DMX_CHAN_PATCH(5))
    End Sub
End Class

<Collection("Program")>
Public Class ArtNetTests
    <Fact> Public Sub Poll_reply_adds_its_sender_once_and_SEND_DMX3_sends_the_levels()
        TestProgram.NewShow()
        Dim probe As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        Dim listenPort As Integer = CType(probe.Client.LocalEndPoint, IPEndPoint).Port
        ' The probe finds a free port and is closed so the Art-Net listener can bind it.
        probe.Close()
        Start_UdpListenerARTNET(listenPort)
        Try
            Dim pollReply(20) As Byte
            pollReply(9) = 33
            ' The node binds 6454, where SEND_DMX3's packet must arrive.
            Using node As New UdpClient(New IPEndPoint(IPAddress.Loopback, 6454))
                node.Client.ReceiveTimeout = 5000
                node.Send(pollReply, pollReply.Length, "127.0.0.1", listenPort)
                ' The same 21-byte reply, with byte 9 at 33, is sent twice.
                node.Send(pollReply, pollReply.Length, "127.0.0.1", listenPort)
                TestProgram.WaitFor(Function() PRINOREN.ARTNETNODES.Count > 0)
                ' The 200 ms lets the second reply arrive, so a single entry shows the duplicate
                ' was not added.
                Threading.Thread.Sleep(200)
                Assert.Equal({"127.0.0.1"}, PRINOREN.ARTNETNODES.Cast(Of String))

                PRINOREN.Setlevel_ChannelDMX(1, 1, 123)
                PRINOREN.Setlevel_ChannelDMX(1, 512, 45)
                SEND_DMX3("127.0.0.1")
                Dim packet() As Byte = node.Receive(New IPEndPoint(IPAddress.Any, 0))
                ' The 530 bytes hold the Art-Net header, then levels 1 to 512 at bytes 18 to 529.
                Assert.Equal(530, packet.Length)
                Assert.Equal("Art-Net", Encoding.ASCII.GetString(packet, 0, 7))
                Assert.Equal(123, packet(18))
                Assert.Equal(45, packet(529))
            End Using
        Finally
            ' Stopped in Finally, so the listener ends even when an assertion fails.
            Stop_UdpListenerARTNET()
        End Try
    End Sub
End Class
