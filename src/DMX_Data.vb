' Keeps the desk's lighting state and mixes it into 512 output levels: scene levels with their
' masters, a grand master, a two-scene crossfader, flash levels and a soft patch. Setters such as
' Setlevel_ChannelDMX write their array and call output_calc to rebuild DMX_Output_Levels. When
' autosend is on they then call SEND_DMX, which writes a framed message to serial device 1 and, if
' enabled, passes each Art-Net node to artnet.SEND_DMX3. Frames arriving on either serial device
' are gathered in one shared buffer, parsed by their label byte and written into scene 1 through
' the same setter path, so incoming data also recomputes and resends. The nested fixture and
' caption classes reach DMX_Data state through Shared_Stuff.PRINOREN.
Imports System.IO.Ports
Public Class DMX_Data

#Region "Declare Variables"
    ''' <summary>
    ''' Device 1 carries the output frames and receive-mode commands; device 2 only gets
    ''' receive-mode commands and delivers incoming data. Both handlers fill the same receive
    ''' buffer.
    ''' </summary>
    Public WithEvents RS232_device1 As New Rs232
    Public WithEvents RS232_device2 As New Rs232
    ''' <summary>
    ''' Indexed by scene 0 to 4 and channel 0 to 513. output_calc reads only channels 1 to 512, so
    ''' column 513, which a soft channel may be patched to, never reaches the output.
    ''' </summary>
    Public ReadOnly Scene_Levels(4, 513) As Byte
    ''' <summary>
    ''' Master per scene, applied as master/255 in output_calc; the constructor opens only scene 1's
    ''' master.
    ''' </summary>
    Public ReadOnly Scene_Level_Master(4) As Byte
    ''' <summary>
    ''' Only element 1 is used, here and in DMX_BLACKOUT.
    ''' </summary>
    Public ReadOnly GrandMaster_Level(1) As Byte
    ''' <summary>
    ''' Elements 1 to 512 are rebuilt by output_calc; the serial senders frame the first
    ''' Get_ActiveCount of them.
    ''' </summary>
    Public ReadOnly DMX_Output_Levels(513) As Byte

    ''' <summary>
    ''' Level written by the _v2 flash setters that take no value; starts at 255.
    ''' </summary>
    Public Flashlevel As Byte

    ''' <summary>
    ''' Element 0 is the crossfade position, 1 and 2 the scene pair being mixed (both 0 when no
    ''' crossfade runs), and 3 and 4 the two scenes selected on the crossfader.
    ''' </summary>
    Public ReadOnly DMX_Crossfader_Effect(5) As Byte
    ''' <summary>
    ''' A nonzero entry replaces the mixed level of that DMX channel.
    ''' </summary>
    Public ReadOnly DMX_Flash(513) As Byte
    ''' <summary>
    ''' Holds the programmed level plus one, so 0 means not programmed. output_calc applies an entry
    ''' only above 1, so a programmed level of 0 leaves the mixed level in place.
    ''' </summary>
    Public ReadOnly DMX_Flash_Program(513) As Short

    ''' <summary>
    ''' Maps soft channel to DMX address; Set_dmx_softpatch accepts addresses 1 to 513.
    ''' </summary>
    Public ReadOnly DMX_CHAN_PATCH(512) As Short '[512] as short dmx address of soft channel x

    Public ReadOnly S_captions(513) As String 'short chan lables

    Public ReadOnly DMX_BLACKOUT(1) As Boolean
    ''' <summary>
    ''' Sets how many channels the serial frames carry and so their length; output_calc always mixes
    ''' all 512.
    ''' </summary>
    Private DMX_ActiveCount As Short
    'Now determined by patching.
    Public ReadOnly Chan_Color_Group(513) As Color 'this is red/green/blue as defined by coller.fromargb


    'Artnet
    Public ReadOnly ARTNETNODES As New ArrayList
    Private DMX_autosend As Boolean
    Private DMX_ARTNETTX_enabled As Boolean


    'Dmx OUTPUTS
    Public GUI_Output_chanwidth As Short


    'DMX INPUTS
    Private DMXReciveBUFFER(700) As Byte 'reuse this
    Private DMXReciveBUFFERlength As Short


    'Function channel modifiers
    Public channelpulse_enabled As Boolean = False
    Public channelpulse_ready As Boolean = False
    Public channelpulse_value As Byte 'if 0 then you can fade one, use 0 to disable

    'For locking
    Public DMX_Writelock1 As Boolean = False



    'For fixture mangemnet (2 objects because one is not seriealisable due to recussive refrencing in coloer)
    Public MY_Lights As New Lights_Object
    Public MY_Captions As New Captions1

#End Region

    ''' <summary>
    ''' Starts with an identity soft patch and all levels at zero. Scene 1's master and the grand
    ''' master are at full, and the crossfader sits at 255 between scenes 1 and 2 with no pair
    ''' active. Patch entry 0 stays 0.
    ''' </summary>
    Public Sub New()
        Dim i As Short

        GUI_Output_chanwidth = 32
        DMX_ActiveCount = 32
        DMX_autosend = False

        DMX_BLACKOUT(1) = False

        'soft patch all channels
        For i = 1 To 512
            DMX_CHAN_PATCH(i) = i
            DMX_Flash(i) = 0
            DMX_Output_Levels(i) = 0
        Next


        For i1 As Integer = 0 To 4
            For i = 0 To 513
                Scene_Levels(i1, i) = 0
            Next

            Scene_Level_Master(i1) = 0
        Next i1

        Scene_Level_Master(1) = 255

        GrandMaster_Level(1) = 255


        'crosfader effect
        DMX_Crossfader_Effect(0) = 255 'cross fade level
        DMX_Crossfader_Effect(3) = 1 'scene 1 index
        DMX_Crossfader_Effect(4) = 2 'scene 2 index

        Flashlevel = 255

    End Sub

#Region "Data transfer functions to GUI"

    ''' <summary>
    ''' Writes through the soft patch, so the level lands in the column of the patched address; soft
    ''' channel 5 patched to 20 sets Scene_Levels(scene, 20). Every call recomputes all 512 outputs.
    ''' </summary>
    Public Sub Setlevel_ChannelSoft(ByVal SceneIndex As Byte, ByVal Softchannel As Short, ByVal value As Byte)
        Scene_Levels(SceneIndex, DMX_CHAN_PATCH(Softchannel)) = value
        output_calc()
        If DMX_autosend = True Then SEND_DMX()

    End Sub

    Public Sub Setlevel_ChannelDMX(ByVal SceneIndex As Byte, ByVal DMXchan As Short, ByVal value As Byte)
        Scene_Levels(SceneIndex, DMXchan) = value
        output_calc()
        If DMX_autosend = True Then SEND_DMX()
        ' DMX channel 1 also drives the channel pulse: a zero is always passed on, other values
        ' only when pulsing is enabled, and channelpulse_newpulse also requires channelpulse_ready
        ' for them.
        If DMXchan = 1 And (channelpulse_enabled = True Or value = 0) Then channelpulse_newpulse(value)

    End Sub

    Public Sub Set_Chan_captions(ByVal softchan As Integer, ByVal text As String)

        ' No range check; softchan must lie in 0 to 513.
        S_captions(softchan) = text


    End Sub


    ''' <summary>
    ''' Copies channels 1 to 512 only; copying a scene onto itself does nothing, and no send follows
    ''' the recomputation.
    ''' </summary>
    Public Sub COPYscene(ByVal source As Byte, ByVal destination As Byte)
        Dim i As Short
        If source <> destination Then

            For i = 1 To 512
                Scene_Levels(destination, i) = Scene_Levels(source, i)
            Next
            output_calc()
        End If

    End Sub

    Public Sub SetSceneMasterlevel_fromGUI(ByVal SceneIndex As Byte, ByVal value As Byte)
        On Error GoTo L0

        Scene_Level_Master(SceneIndex) = value
        'FAD EFFECT REMOVED
        DMX_Crossfader_Effect(1) = 0
        DMX_Crossfader_Effect(2) = 0

        ' At either end the crossfader position is synced to the masters: the first selected scene
        ' at 255 gives position 255, while the second selected scene at 255 gives position 0.
        If value = 255 Or value = 0 Then
            If SceneIndex = DMX_Crossfader_Effect(3) Then DMX_Crossfader_Effect(0) = value
            If SceneIndex = DMX_Crossfader_Effect(4) Then DMX_Crossfader_Effect(0) = 255 - value
        End If

        output_calc()
        If DMX_autosend = True Then SEND_DMX()

        Exit Sub
L0:
        Shared_Stuff.Log_Error(Err.Description, "DMX_Data", "SetSceneMasterlevel_fromGUI", False)
    End Sub

    Public Sub SetGrandMasterlevel_fromGUI(ByVal value As Byte)
        GrandMaster_Level(1) = value
        output_calc()
        If DMX_autosend = True Then SEND_DMX()

    End Sub


    ''' <summary>
    ''' Position 255 puts scene1index at full and 0 puts scene2index at full. At the ends the pair
    ''' is cleared and the masters are set to 255 and 0 directly. Between the ends the pair is
    ''' marked active and the masters mirror the position; for example, 100 gives masters 100 and
    ''' 155.
    ''' </summary>
    Public Sub SetScenecrossfadelevel_fromGUI(ByVal value As Byte, ByVal scene1index As Byte, ByVal scene2index As Byte)

        DMX_Crossfader_Effect(0) = value
        DMX_Crossfader_Effect(3) = scene1index
        DMX_Crossfader_Effect(4) = scene2index
        If value = 0 Then
            DMX_Crossfader_Effect(1) = 0
            DMX_Crossfader_Effect(2) = 0
            Scene_Level_Master(scene1index) = 0
            Scene_Level_Master(scene2index) = 255

        ElseIf value = 255 Then
            DMX_Crossfader_Effect(1) = 0
            DMX_Crossfader_Effect(2) = 0

            Scene_Level_Master(scene1index) = 255
            Scene_Level_Master(scene2index) = 0

        Else
            DMX_Crossfader_Effect(1) = scene1index
            DMX_Crossfader_Effect(2) = scene2index
            Scene_Level_Master(scene1index) = value
            Scene_Level_Master(scene2index) = 255 - value

        End If


        output_calc()
        If DMX_autosend = True Then SEND_DMX()

    End Sub

    ''' <summary>
    ''' cindex 0 or 1 picks selection slot 3 or 4, and larger values are ignored. If the newly
    ''' selected scene's master sits at 0 or 255, the crossfader position is synced as in
    ''' SetSceneMasterlevel_fromGUI. Nothing is recomputed or sent here.
    ''' </summary>
    Public Sub Setcross_PREVIEW_fromGUI(ByVal cindex As Byte, ByVal SceneIndex As Byte)
        On Error GoTo L0
        If cindex > 1 Then Exit Sub
        DMX_Crossfader_Effect(3 + cindex) = SceneIndex

        If Scene_Level_Master(DMX_Crossfader_Effect(3 + cindex)) = 255 Or Scene_Level_Master(DMX_Crossfader_Effect(3 + cindex)) = 0 Then
            If SceneIndex = DMX_Crossfader_Effect(3) Then DMX_Crossfader_Effect(0) = Scene_Level_Master(DMX_Crossfader_Effect(3 + cindex))
            If SceneIndex = DMX_Crossfader_Effect(4) Then DMX_Crossfader_Effect(0) = 255 - Scene_Level_Master(DMX_Crossfader_Effect(3 + cindex))
        End If


        Exit Sub
L0:
        Shared_Stuff.Log_Error(Err.Description, "DMX_Data", "Setcross_PREVIEW_fromGUI", False)
    End Sub



    Public Sub BLACKOUT_SET(ByVal value As Boolean)
        DMX_BLACKOUT(1) = value
        output_calc()
        If DMX_autosend = True Then SEND_DMX()
    End Sub

    Public Sub Set_ActiveCount(ByVal numchanls As Short)
        DMX_ActiveCount = numchanls
    End Sub

    ''' <summary>
    ''' Soft channel 1 always starts a group. A later soft channel starts a new blue group when its
    ''' address is not one past the previous soft channel's address, or when a fixture starts there;
    ''' one patched to 513 shows white, and the rest show grey. For example, soft 6 at address 11
    ''' after soft 5 at 10 is grey unless a fixture starts at 11.
    ''' </summary>
    Public Sub ReCalc_Chan_Color_Group()
        Dim i As Short
        Chan_Color_Group(1) = Color.DeepSkyBlue
        For i = 2 To 512 'calculate channel color groupings.. not real startpoint of light
            If DMX_CHAN_PATCH(i) - 1 <> DMX_CHAN_PATCH(i - 1) Or MY_Lights.CheckIFfirstchan(DMX_CHAN_PATCH(i)) Then
                Chan_Color_Group(i) = Color.DeepSkyBlue
                If DMX_CHAN_PATCH(i) = 513 Then
                    Chan_Color_Group(i) = Color.White
                End If
            Else
                Chan_Color_Group(i) = Color.LightGray
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends the current DMX_Output_Levels without calling output_calc, so callers recompute first.
    ''' </summary>
    Public Sub SEND_DMX()

        If DMX_Writelock1 = False Then
            ' The flag blocks re-entry: a call made while a send is running returns without
            ' sending, so its change only goes out with the next send.
            DMX_Writelock1 = True
            TX_DMX()

            If DMX_ARTNETTX_enabled Then

                Dim i As Short
                ' The loop count comes from this object's ARTNETNODES, while the nodes themselves
                ' are read from Shared_Stuff.PRINOREN's list.
                For i = 0 To ARTNETNODES.Count - 1
                    artnet.SEND_DMX3(Shared_Stuff.PRINOREN.ARTNETNODES(i))
                Next

            End If
            DMX_Writelock1 = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' The frame is 126, label 6, the data length as low and high byte, start code 0,
    ''' Get_ActiveCount levels, then 231, which is count plus 6 bytes in all. Nothing is sent while
    ''' device 1 is closed, and errors are logged rather than raised.
    ''' </summary>
    Public Sub TX_DMX()
        If RS232_device1.IsOpen = False Then Exit Sub

        Try
            Dim Msg(Get_ActiveCount() + 5) As Byte '6 + numbytes - 1
            Msg(0) = 126
            Msg(1) = 6
            If Get_ActiveCount() + 1 > 255 Then
                ' The data length counts the start code, as low byte plus 256 times the high
                ' byte. Example: 300 channels give 301, sent as 45 and 1.
                Msg(2) = (Get_ActiveCount() + 1) Mod 256
                Msg(3) = (Get_ActiveCount() + 1) \ 256
            Else
                ' Example: 32 channels give a data length of 33, sent as 33 and 0, in a 38-byte
                ' frame.
                Msg(2) = Get_ActiveCount() + 1
                Msg(3) = 0
            End If
            Msg(4) = 0
            Dim i As Integer
            For i = 1 To Get_ActiveCount()
                Msg(4 + i) = DMX_Output_Levels(i)
            Next
            Msg(Get_ActiveCount() + 5) = 231
            RS232_device1.PurgeBuffer(Rs232.PurgeBuffers.RXClear Or Rs232.PurgeBuffers.TxClear)
            RS232_device1.Write(Msg)
        Catch ex As Exception
            Shared_Stuff.Log_Error("Send_DMX Error | " & ex.Message, "DMX_Data", "TX_DMX", False)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the TX_DMX frame with every level 0 and leaves DMX_Output_Levels untouched. Unlike
    ''' TX_DMX, it neither checks that the port is open nor catches errors.
    ''' </summary>
    Public Sub Send_DMX_black()

        Dim send_msg(Get_ActiveCount() + 4 + 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 6
        If Get_ActiveCount() + 1 > 255 Then
            send_msg(2) = (Get_ActiveCount() + 1) Mod 256
            send_msg(3) = (Get_ActiveCount() + 1) \ 256
        Else
            send_msg(2) = Get_ActiveCount() + 1
            send_msg(3) = 0
        End If
        send_msg(4) = 0
        Dim i As Integer
        For i = 1 To Get_ActiveCount()
            send_msg(4 + i) = 0
        Next
        send_msg(Get_ActiveCount() + 4 + 1) = 231
        RS232_device1.Write(send_msg)
    End Sub

    ''' <summary>
    ''' Same layout and levels as TX_DMX but with label 7. There is no open-port check, no purge and
    ''' no error handling.
    ''' </summary>
    Public Sub Send_DMX_once()
        Dim send_msg(Get_ActiveCount() + 4 + 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 7
        If Get_ActiveCount() + 1 > 255 Then
            send_msg(2) = (Get_ActiveCount() + 1) Mod 256
            send_msg(3) = (Get_ActiveCount() + 1) \ 256
        Else
            send_msg(2) = Get_ActiveCount() + 1
            send_msg(3) = 0
        End If
        send_msg(4) = 0
        Dim i As Integer
        For i = 1 To Get_ActiveCount()
            send_msg(4 + i) = DMX_Output_Levels(i)
        Next
        send_msg(Get_ActiveCount() + 4 + 1) = 231
        RS232_device1.Write(send_msg)


    End Sub

    ''' <summary>
    ''' Five-byte frame with label 10 and a zero data length, so nothing sits between the length
    ''' bytes and the 231 end byte.
    ''' </summary>
    Public Sub Set_DMX_Recivemode()
        Dim send_msg(5 - 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 10 'recieve mode
        send_msg(2) = 0
        send_msg(3) = 0
        send_msg(4) = 231
        RS232_device1.Write(send_msg)
    End Sub

    Public Sub Set_DMX_Recivemode_device2()
        Dim send_msg(5 - 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 10 'recieve mode
        send_msg(2) = 0
        send_msg(3) = 0
        send_msg(4) = 231
        RS232_device2.Write(send_msg)
    End Sub

    ''' <summary>
    ''' Label 8 with a one-byte payload; the payload is 0 here and 1 in the on-change variant, the
    ''' only byte that differs.
    ''' </summary>
    Public Sub Set_DMX_Recivemode_device2_recivealways()
        Dim send_msg(6 - 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 8 'recieve mode
        send_msg(2) = 1
        send_msg(3) = 0
        send_msg(4) = 0 'recieve always
        send_msg(5) = 231
        RS232_device2.Write(send_msg)
    End Sub
    Public Sub Set_DMX_Recivemode_device2_recive_onchange()
        Dim send_msg(6 - 1) As Byte 'last 1 is bytes label last 1 is checksum
        send_msg(0) = 126
        send_msg(1) = 8 'recieve mode
        send_msg(2) = 1
        send_msg(3) = 0
        send_msg(4) = 1 'recieve on change
        send_msg(5) = 231
        RS232_device2.Write(send_msg)
    End Sub

#Region "Get Functions/classes"

    Public Function Get_ActiveCount() As Short 'return length of module
        Return DMX_ActiveCount
    End Function
    Public Function GET_DMX_autosend() As Boolean
        Return DMX_autosend
    End Function
    Public Function GET_DMX_ARTNETTX_enabled() As Boolean
        Return DMX_ARTNETTX_enabled
    End Function
    Public Sub Set_DMX_autosend(ByVal val As Boolean)
        DMX_autosend = val
    End Sub
    Public Sub Set_DMX_ARTNETTX_enabled(ByVal val As Boolean)
        DMX_ARTNETTX_enabled = val
    End Sub

#End Region

    ''' <summary>
    ''' Blackout wins over everything, flash included, because it returns before any mixing.
    ''' Otherwise each channel takes the highest level of scenes 1 to 4 after their masters and the
    ''' grand master; scene 0 is never read here. The crossfade pair is mixed instead, and its result
    ''' also counts only where it is higher.
    ''' </summary>
    Public Sub output_calc()

        'dmx output holds final level after crossfade scene and fade effect
        Try

            Dim i As Short
            Dim j As Short
            Dim i2 As Byte

            If DMX_BLACKOUT(1) = True Then
                For i = 1 To 512
                    DMX_Output_Levels(i) = 0
                Next
                Exit Sub
            End If

            For i = 1 To 512

                DMX_Output_Levels(i) = 0
                For j = 1 To 4
                    ' While a crossfade pair is active, the pair's mix replaces both scenes' own
                    ' master paths; it is computed once for each of the two indices with the same
                    ' result. Example: position 64 with the first scene at 255 and the second at
                    ' 100 gives 64 + 74.9. CByte rounds this to 139 before the grand master is
                    ' applied.
                    If j = DMX_Crossfader_Effect(1) Or j = DMX_Crossfader_Effect(2) Then

                        i2 = CByte(Scene_Levels(DMX_Crossfader_Effect(1), i) * (DMX_Crossfader_Effect(0) / 255))
                        i2 = CByte(i2 + Scene_Levels(DMX_Crossfader_Effect(2), i) * (1 - DMX_Crossfader_Effect(0) / 255))
                        i2 = CByte(i2 * (GrandMaster_Level(1) / 255))   'ADD IN GrandMaster Fader
                        If DMX_Output_Levels(i) < i2 Then DMX_Output_Levels(i) = i2
                    Else

                        ' A scene whose level or master is 0 is skipped. Example: level 200,
                        ' master 128 and grand master 255 give 100.4, stored as 100. The highest
                        ' such value across the scenes wins.
                        If (Scene_Level_Master(j) > 0 And Scene_Levels(j, i) > 0) Then
                            i2 = CByte(Scene_Levels(j, i) * ((Scene_Level_Master(j) / 255)) * (GrandMaster_Level(1) / 255))   'ADD IN GrandMaster Fader

                            If DMX_Output_Levels(i) < i2 Then DMX_Output_Levels(i) = i2
                        End If

                    End If
                Next

                ' The programmed flash is applied first and the live flash after it, so a live
                ' flash above 0 overrides a programmed one.
                If DMX_Flash_Program(i) > 1 Then DMX_Output_Levels(i) = DMX_Flash_Program(i) - 1
                If DMX_Flash(i) > 0 Then DMX_Output_Levels(i) = DMX_Flash(i)
            Next
        Catch ex As Exception
            Shared_Stuff.Log_Error(ex.Message, "DMX_Data", "output_calc", False)
        End Try
    End Sub

    ''' <summary>
    ''' Soft channels outside 1 to 512 and addresses outside 1 to 513 are ignored without notice. A
    ''' valid change regroups the colours at once.
    ''' </summary>
    Public Sub Set_dmx_softpatch(ByVal softchan As Integer, ByVal dmxchan As Integer)

        If softchan > 512 Or softchan < 1 Then Exit Sub
        If dmxchan > 513 Or dmxchan < 1 Then Exit Sub
        DMX_CHAN_PATCH(softchan) = dmxchan
        ReCalc_Chan_Color_Group()


    End Sub

    Public Sub Set_flashlevel(ByVal tbar_channel As Short, ByVal dmxvalue As Short)
        ' Takes a soft channel and writes the flash at its patched address. CByte throws for
        ' values outside 0 to 255.
        DMX_Flash(DMX_CHAN_PATCH(tbar_channel)) = CByte(dmxvalue)
        output_calc()
        If DMX_autosend = True Then SEND_DMX()
    End Sub
    Public Sub Set_flashlevelTEST(ByVal DMX_chan As Short, ByVal dmxvalue As Short, Optional ByVal SendNow As Boolean = True)
        DMX_Flash(DMX_chan) = CByte(dmxvalue)
        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()
    End Sub
    Public Sub Set_flashlevel_v2(ByVal DMX_chan As Short, Optional ByVal SendNow As Boolean = True)
        ' Uses the shared Flashlevel rather than a value passed in.
        DMX_Flash(DMX_chan) = Flashlevel
        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()
    End Sub
    Public Sub Set_flashlevel_v2dmx(ByVal DMX_chan As Short, ByVal dmxvalue As Short, Optional ByVal SendNow As Boolean = True)
        DMX_Flash(DMX_chan) = CByte(dmxvalue)

        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()
    End Sub

    Public Sub Set_flashlevel_v2soft(ByVal DMX_chan As Short, Optional ByVal SendNow As Boolean = True)
        ' DMX_chan is resolved through the soft patch here, so it acts as a soft channel number.
        DMX_Flash(DMX_CHAN_PATCH(DMX_chan)) = Flashlevel
        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()
    End Sub
    Public Sub Set_flashlevel_v2soft(ByVal Soft_chan As Short, ByVal dmxvalue As Short, Optional ByVal SendNow As Boolean = True)
        DMX_Flash(DMX_CHAN_PATCH(Soft_chan)) = CByte(dmxvalue)

        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()

    End Sub

    ''' <summary>
    ''' Clears flash state only; the outputs keep the old flash levels until the next output_calc.
    ''' </summary>
    Public Sub Set_flashlevelRESET()
        Dim i As Short
        For i = 1 To 512
            DMX_Flash(i) = 0
        Next
    End Sub

    Public Sub Set_flashlevelTEST_program(ByVal DMX_chan As Short, ByVal dmxvalue As Short, Optional ByVal SendNow As Boolean = True)
        ' Example: 200 is stored as 201 and output as 200.
        DMX_Flash_Program(DMX_chan) = CShort(dmxvalue + 1)
        output_calc()
        If SendNow = True And DMX_autosend = True Then SEND_DMX()
    End Sub

    ''' <summary>
    ''' As with Set_flashlevelRESET, nothing is recomputed or sent here.
    ''' </summary>
    Public Sub Set_flashlevelRESET_program()
        Dim i As Short
        For i = 1 To 512
            DMX_Flash_Program(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Expects at least 513 entries, index 0 included, and any entry above 255 leaves that channel
    ''' unchanged. Each written channel goes through Setlevel_ChannelDMX, so output_calc, and the
    ''' send when autosend is on, runs once per channel.
    ''' </summary>
    Public Sub Set_Scene_cue_custom(ByVal sceneindex As Byte, ByVal dmxcue As Short())
        Dim i As Integer
        For i = 0 To 512
            If dmxcue(i) <= 255 Then
                Setlevel_ChannelDMX(sceneindex, CShort(i), CByte(dmxcue(i)))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies 513 entries without range checks or a colour regroup; call ReCalc_Chan_Color_Group
    ''' afterwards so that Chan_Color_Group matches.
    ''' </summary>
    Public Sub Set_SoftPatch(ByVal softpatch As Short())
        Dim i As Integer
        For i = 0 To 512
            DMX_CHAN_PATCH(i) = softpatch(i)
        Next

    End Sub
    ''' <summary>
    ''' Copies 513 labels, so the array must hold at least that many.
    ''' </summary>
    Public Sub Set_Channel_Labels(ByVal lables As String())
        Dim i As Integer
        For i = 0 To 512
            S_captions(i) = lables(i)
        Next

    End Sub

#Region "Recive DMX"
    ''' <summary>
    ''' A frame ends at the first 231 byte at or past the end that its data length gives, so a level
    ''' of 231 does not cut it. The buffer position is reset before parsing. More than 701 bytes
    ''' without such an end discards what was gathered.
    ''' </summary>
    Private Sub serialDMX_CommEvent(ByVal source As Rs232, ByVal Mask As Rs232.EventMasks) Handles RS232_device1.CommEvent
        'Recived DMX
        On Error GoTo L1
        If (Mask And Rs232.EventMasks.dataavailable) > 0 Then

            Dim inputdata() As Byte = source.InputStream

            Dim i As Integer
            For i = 0 To inputdata.Length - 1

                DMXReciveBUFFER(DMXReciveBUFFERlength) = inputdata(i)
                DMXReciveBUFFERlength += 1

                ' Example: a data length of 513 arrives as 1 and 2. The frame is complete once at
                ' least 518 bytes are held: 4 header bytes, 513 data bytes and the end byte.
                If inputdata(i) = 231 And DMXReciveBUFFERlength >= 5 + DMXReciveBUFFER(2) + DMXReciveBUFFER(3) * 256 Then
                    'Look at buffer
                    DMXReciveBUFFERlength = 0
                    parse_DMX_Recive(DMXReciveBUFFER)
                ElseIf DMXReciveBUFFERlength >= DMXReciveBUFFER.Length Then
                    DMXReciveBUFFERlength = 0
                End If

            Next

        End If

L0:
        Exit Sub
L1:
        Shared_Stuff.Log_Error(Err.Description, "DMX_Data", "serialDMX_CommEvent", False)
        Resume L0
    End Sub

    ''' <summary>
    ''' Counting starts only once a 126 or 224 byte opens a frame, so earlier bytes keep overwriting
    ''' index 0. A frame ends purely by count, once more than 4 bytes are held and the count reaches
    ''' 5 plus the data length; no 231 byte is looked for. The buffer and position are the same ones
    ''' the device 1 handler uses.
    ''' </summary>
    Private Sub serialDMX_CommEvent2(ByVal source As Rs232, ByVal Mask As Rs232.EventMasks) Handles RS232_device2.CommEvent
        'Recived DMX
        Try
            If (Mask And Rs232.EventMasks.dataavailable) > 0 Then

                Dim inputdata() As Byte = source.InputStream

                Dim i As Integer
                For i = 0 To inputdata.Length - 1

                    DMXReciveBUFFER(DMXReciveBUFFERlength) = inputdata(i)
                    If DMXReciveBUFFERlength > 0 Or inputdata(i) = 126 Or inputdata(i) = 224 Then DMXReciveBUFFERlength += 1

                    If DMXReciveBUFFERlength > 4 Then
                        If DMXReciveBUFFERlength >= 5 + DMXReciveBUFFER(2) + DMXReciveBUFFER(3) * 256 Then
                            'Look at messageBUFFER

                            DMXReciveBUFFERlength = 0
                            parse_DMX_Recive(DMXReciveBUFFER)
                            DMXReciveBUFFER.Initialize()
                        End If

                    End If

                    ' Input that overruns the buffer without completing a frame is dropped by
                    ' restarting at index 0.
                    If DMXReciveBUFFERlength >= DMXReciveBUFFER.Length Then DMXReciveBUFFERlength = 0

                Next

            End If
        Catch ex As Exception
            Shared_Stuff.Log_Error(ex.Message, "DMX_Data", "serialDMX_CommEvent2", False)
        End Try

    End Sub

    ''' <summary>
    ''' Only frames starting with 126 and carrying label 5 or 9 are acted on; all others are
    ''' ignored. The length passed on is the 16-bit data length from bytes 2 and 3.
    ''' </summary>
    Private Sub parse_DMX_Recive(ByVal input() As Byte)

        If input(0) <> 126 Then Exit Sub

        If input(1) = 5 Then
            'THIS IS AMESAGE TO SET DMX LEVELS

            decode_DMX_Recive(input(1), input, input(2) + input(3) * 256)

        ElseIf input(1) = 9 Then

            'dmx chan rec seing has been changed
            decode_DMX_Recive_onchange(input(1), input, input(2) + input(3) * 256)


        End If

    End Sub
    ''' <summary>
    ''' Levels go into scene index 1, with channel i taken from byte 5 + i. Bytes 4 and 5 are
    ''' therefore skipped, which is why the loop runs to length - 2; a length of 514 covers channels
    ''' 1 to 512. Only changed values are written, so unchanged channels cause no recomputation.
    ''' </summary>
    Private Sub decode_DMX_Recive(ByVal label As Byte, ByVal data() As Byte, ByVal length As Short)
        Dim i As Short

        'read in dmx values and write scene 2
        For i = 1 To length - 2
            If i > 512 OrElse 5 + i >= data.Length Then Exit For
            If Scene_Levels(1, i) <> data(5 + i) Then
                Setlevel_ChannelDMX(1, i, data(5 + i))
            End If

        Next


    End Sub

    ''' <summary>
    ''' Bits 40 to 79 are the flags held in bytes 5 to 9, taken low bit first within each byte as
    ''' BitArray does. Each set flag names channel bdata(4) × 8 plus the flag's offset and takes the
    ''' next value from byte 10 onward. Example: bdata(4) of 2 with only bit 43 set writes bdata(10)
    ''' to channel 19 of scene 1.
    ''' </summary>
    Private Sub decode_DMX_Recive_onchange(ByVal label As Byte, ByVal bdata() As Byte, ByVal length As Short)
        'change
        Dim bit As New BitArray(bdata)
        Dim i As Short
        Dim i2 As Integer
        Dim datacount As Short
        For i = 40 To 79

            If bit(i) = True Then

                i2 = bdata(4).ToString * 8 + i - 40

                ' Stops past channel 512 or when the values would run beyond the frame.
                If i2 > 512 OrElse datacount + 10 >= bdata.Length Then Exit For

                Setlevel_ChannelDMX(1, i2, bdata(datacount + 10))
                datacount += 1

            End If

        Next
    End Sub
#End Region
    ''' <summary>
    ''' Returns a new 513-byte copy of channels 1 to 512 of one scene; element 0 stays 0.
    ''' </summary>
    Public Function TEMP_get_Scene_Array(ByVal scene As Byte) As Array
        Dim i As Short
        Dim temp(512) As Byte
        For i = 1 To 512
            temp(i) = Scene_Levels(scene, i)
        Next
        Return temp

    End Function

    ''' <summary>
    ''' A nonzero value is stored only when channelpulse_ready is True; a zero is always stored.
    ''' </summary>
    Public Sub channelpulse_newpulse(ByVal newvalue As Byte)
        If channelpulse_ready = False And newvalue <> 0 Then Exit Sub
        channelpulse_value = newvalue

    End Sub

    ''' <summary>
    ''' lights starts with one empty slot, and num_lights counts the filled ones.
    ''' </summary>
    <Serializable()> Public Class Lights_Object
        Inherits JS_Serialize1.Serialization
        Public Version As String = "V1d"
        ''' <summary>
        ''' Raised by one on every add.
        ''' </summary>
        Public Serial As Integer = 1
        Public lights(0) As Light_TYPE
        Public num_lights As Integer = 0

        ''' <summary>
        ''' The starting single slot is filled by the first add. Every later add grows the array by
        ''' one. When nocalc is True the colour-group recalculation is skipped, so many fixtures can
        ''' be loaded in one batch. The recalculation runs on Shared_Stuff.PRINOREN, not on the owner
        ''' of this object.
        ''' </summary>
        Public Function addlight(ByVal DMX_Start As Short, ByVal numchans As Byte, ByVal name As String, ByVal sub_id As Byte, ByVal nocalc As Boolean)

            Dim newitem As Integer
            newitem = num_lights
            num_lights += 1
            ReDim Preserve lights(num_lights - 1)
            lights(newitem) = New Light_TYPE
            lights(newitem).DMX_Start = DMX_Start
            lights(newitem).numchans = numchans
            lights(newitem).name = name
            lights(newitem).sub_id = sub_id
            lights(newitem).guid = System.Guid.NewGuid

            Serial += 1
            If nocalc = False Then
                Shared_Stuff.PRINOREN.ReCalc_Chan_Color_Group()
            End If
        End Function

        ''' <summary>
        ''' Works like the other overload but keeps the GUID given instead of making a new one.
        ''' </summary>
        Public Function addlight(ByVal DMX_Start As Short, ByVal numchans As Byte, ByVal name As String, ByVal sub_id As Byte, ByVal nocalc As Boolean, ByVal GUID As Guid)

            Dim newitem As Integer
            newitem = num_lights
            num_lights += 1
            ReDim Preserve lights(num_lights - 1)
            lights(newitem) = New Light_TYPE
            lights(newitem).DMX_Start = DMX_Start
            lights(newitem).numchans = numchans
            lights(newitem).name = name
            lights(newitem).sub_id = sub_id
            lights(newitem).guid = GUID

            Serial += 1
            If nocalc = False Then
                Shared_Stuff.PRINOREN.ReCalc_Chan_Color_Group()
            End If
        End Function

        Public Function getlights()

            Return lights
        End Function

        ''' <summary>
        ''' Returns True when any entry in lights starts exactly at the given DMX address;
        ''' ReCalc_Chan_Color_Group uses it to begin a colour group there.
        ''' </summary>
        Public Function CheckIFfirstchan(ByVal start As Short)
            Dim light As Light_TYPE

            For Each light In lights
                If light.DMX_Start = start Then
                    Return True

                End If

            Next

            Return False
        End Function

    End Class


    <Serializable()> Public Class Light_Profile_222notyetused
        Inherits JS_Serialize1.Serialization

        Public lights(0) As Light_TYPE
        Public num_lights As Integer = 0


    End Class

    <Serializable()> Public Class Captions1
        Inherits JS_Serialize1.Serialization
        Public Captionlist(513) As String 'short chan lables
        Public DMX_CHAN_PATCH(512) As Short '[512] as short dmx address of soft channel x

        ''' <summary>
        ''' Arrays are assigned by reference, so later changes made through Shared_Stuff.PRINOREN
        ''' also show in this object.
        ''' </summary>
        Public Sub FillCaps()
            Captionlist = Shared_Stuff.PRINOREN.S_captions
            DMX_CHAN_PATCH = Shared_Stuff.PRINOREN.DMX_CHAN_PATCH
        End Sub

    End Class
    Public Structure Light_map
        Dim chan() As DMX_Data.Channel_map

    End Structure

    Public Structure Channel_map
        Dim desc As String
        Dim crossfade As Byte
        Dim funct() As Chan_func

    End Structure

    Public Structure Chan_func
        Dim val As Short
        Dim label As String

    End Structure

    ''' <summary>
    ''' One fixture: its first DMX address, channel count, name, sub_id and guid.
    ''' </summary>
    Public Structure Light_TYPE
        Dim DMX_Start As Short
        Dim numchans As Byte
        Dim name As String
        Dim sub_id As Byte
        Dim guid As Guid

    End Structure

End Class
