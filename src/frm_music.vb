' Links two Winamp instances to a serial DJ console through one form, so each player has buttons,
' a status readout and a volume slider, and the console mirrors both players. Button2 opens the
' serial port, sends an initial byte sequence and starts Timer5. From then on, Timer5 writes each
' player's time, remaining seconds, progress bar, symbols and LEDs to the left and right sides of
' the console display. In the other direction, CommEvent gathers received bytes into frames and
' passes each finished frame to parse_DMC1_Recive, which turns button and knob messages into
' Winamp commands. JS_DMC1 holds the shift, preview and match flags that both directions read and
' change.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System

Public Class frm_music
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Shared console helper: it fills command byte arrays for the display and holds the per-side
    ''' flags (leftpreview/rightpreview, leftshift/rightshift, leftmatch/rightmatch) that the timer
    ''' and the parser both read and change.
    ''' </summary>
    Public JS_DMC1 As New DMC1

    'size of interface
    '
    ' max top
    ' w 712,173
    ' htop = 173
    'winamp 1
    ' general area 340x140
    ' min top
    ' w 336,56
    ' htop = 56
    '
    'super stuff
    'GETINFO   EXPLANATION
    '0         title
    '1                 position in playlist (zero-based)
    '2      AppState
    '3
    '4
    '5         track elapsed (seconds)
    '6         track total length (seconds)
    '7                 track count in playlist
    '8
    '9                 current sample rate (i.e. 44100)
    '10        bitrate (i.e. 128)
    '11        current number of channels (1 if mono, 2 if stereo)
    '12            (1 or 0, is song playing?)
    '13            (1 or 0, is song repeating?)
    '14            (current value of shuffle)
    '15        (current volume, from 0=0% to 100=100%)
    '16       (is EQ window open)
    '17        (is PE window open)
    '18        (is MB window open)
    '19        (are main or eq windows at the "always on top"?)
    '20            The current visualization
    '21        Winamp's version number, in hexadecimal
    '
    'icon color used in winamp
    ' dark red 205,0,50

    'for winamp
    Public winamp1 As New WinampPlayer
    ''' <summary>
    ''' Both players are replaced by fresh instances whenever an Open or Find button is pressed, so
    ''' any state held in the old instance is dropped at that point.
    ''' </summary>
    Public winamp2 As New WinampPlayer
    ''' <summary>
    ''' Default executable path, overwritten on each edit of txt_winamp_path; it is only read when a
    ''' player is created, so a new path takes effect at the next Open or Find.
    ''' </summary>
    Dim WINAMP_EXE_PATH As String = "c:\progra~1\winamp\winamp.exe"

    'for dmc1
    Public WithEvents dmc1_output As New Rs232
    ''' <summary>
    ''' Holds one incoming console frame; it has 701 slots because each byte is stored at the
    ''' current length index before that index moves on.
    ''' </summary>
    Dim DMXReciveBUFFER(700) As Byte
    ''' <summary>
    ''' Next write index into DMXReciveBUFFER; 0 means no frame has started yet, so stray bytes keep
    ''' overwriting slot 0 until a start byte arrives.
    ''' </summary>
    Dim DMXReciveBUFFERlength As Short
    Private tempall As Long
    ''' <summary>
    ''' Counts Timer5 ticks from 0 to 9; on the tenth tick it wraps to 0 and flips TIMEPULSE.
    ''' </summary>
    Private TIMECOUNT As Byte
    ''' <summary>
    ''' Blink phase for the PLAY LED while a player is paused; it changes once every ten Timer5
    ''' ticks.
    ''' </summary>
    Private TIMEPULSE As Boolean


#Region "forms window maker"
    Private Sub frm_music_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disposes GroupBox1 and sets the height of FRM_MUSIC1 to 200 when the form loads.
        GroupBox1.Dispose()

        FRM_MUSIC1.Height = 200
    End Sub

#End Region

#Region "WINAMP PLAYER 1"

    Private Sub btn_path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_path.Click
        ' The path box is only editable after this button is pressed, and it locks again when it
        ' loses focus.
        txt_winamp_path.Enabled = True
    End Sub

    Private Sub txt_winamp_path_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_winamp_path.TextChanged
        WINAMP_EXE_PATH = txt_winamp_path.Text
    End Sub

    Private Sub txt_winamp_path_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_winamp_path.LostFocus
        txt_winamp_path.Enabled = False
    End Sub

    Private Sub Cmd_open1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_open1.Click
        ' Every press discards the current winamp1 object and builds a new one with the current
        ' path and a class name of its own, distinct from the one player 2 uses.
        winamp1 = New WinampPlayer
        winamp1.Path2WinampExe = WINAMP_EXE_PATH
        winamp1.WindowClassName = "prinoren_winamp1"
        winamp1.openWinamp(0)
    End Sub

    Private Sub Cmd_find1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_find1.Click
        ' Same as Cmd_open1 but with the class name "Winamp v1.x"; the Find buttons of both
        ' players use this same name, and Mix_volume compares class names to detect that case.
        winamp1 = New WinampPlayer
        winamp1.Path2WinampExe = WINAMP_EXE_PATH
        winamp1.WindowClassName = "Winamp v1.x"
        winamp1.openWinamp(0)
    End Sub

    Private Sub Cmd_Play1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Play1.Click
        winamp1.play_(0)
    End Sub

    Private Sub Cmd_Pause1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Pause1.Click
        winamp1.pause_toggle_(0)
    End Sub

    Private Sub cmd_stop1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_stop1.Click
        winamp1.stop_(0)
    End Sub

    Private Sub cmd_prev1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_prev1.Click
        winamp1.previous_(0)
    End Sub

    Private Sub cmd_next1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_next1.Click
        winamp1.next_(0)
    End Sub

    Private Sub cmd_ff5sec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ff5sec1.Click
        winamp1.FF5sec_()
    End Sub

    Private Sub cmd_rw5sec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_rw5sec1.Click
        winamp1.RW5sec_()
    End Sub

    Private Sub WA1_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WA1_Timer.Tick
        ' Polls the player on each tick and refreshes the labels; the slider shows the volume
        ' inverted, so a volume of 70 puts the slider at 30.
        wa1_status.Text = "Status: " & winamp1.AppState
        wa1_track.Text = winamp1.get_INFO(0)
        wa1_trackcount.Text = "Track: " & winamp1.get_INFO(7) & " of " & winamp1.get_INFO(6)
        wa1_tracktime.Text = "Time: " & winamp1.get_INFO(5) & " / " & winamp1.get_INFO(4)
        wa1_volume.Value() = 100 - winamp1.get_INFO(15)
    End Sub

#End Region

#Region "WINAMP PLAYER 2"

    Private Sub Cmd_open2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_open2.Click
        ' Starts the polling timer for player 2 before the player object is replaced, so a tick
        ' that runs after this handler sees the new instance.
        WA2_Timer.Enabled = True
        winamp2 = New WinampPlayer
        winamp2.Path2WinampExe = WINAMP_EXE_PATH
        winamp2.WindowClassName = "prinoren_winamp2"
        winamp2.openWinamp(0)


    End Sub

    Private Sub Cmd_find2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_find2.Click
        WA2_Timer.Enabled = True
        winamp2 = New WinampPlayer
        winamp2.Path2WinampExe = WINAMP_EXE_PATH
        winamp2.WindowClassName = "Winamp v1.x"
        winamp2.openWinamp(0)
    End Sub

    Private Sub Cmd_Play2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_play2.Click
        winamp2.play_(0)
    End Sub

    Private Sub Cmd_Pause2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Pause2.Click
        winamp2.pause_toggle_(0)
    End Sub

    Private Sub cmd_stop2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_stop2.Click
        winamp2.stop_(0)
    End Sub

    Private Sub cmd_prev2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_prev2.Click
        winamp2.previous_(0)
    End Sub

    Private Sub cmd_next2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_next2.Click
        winamp2.next_(0)
    End Sub

    Private Sub cmd_ff5sec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ff5sec2.Click
        winamp2.FF5sec_()
    End Sub

    Private Sub cmd_rw5sec2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_rw5sec2.Click
        winamp2.RW5sec_()
    End Sub

    Private Sub WA2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WA2_Timer.Tick
        wa2_status.Text = "Status: " & winamp2.AppState
        wa2_track.Text = winamp2.get_INFO(0)
        wa2_trackcount.Text = "Track: " & winamp2.get_INFO(7) & " of " & winamp2.get_INFO(6)
        wa2_tracktime.Text = "Time: " & winamp2.get_INFO(5) & " / " & winamp2.get_INFO(4)
        wa2_volume.Value() = 100 - winamp2.get_INFO(15)
        Exit Sub
    End Sub
#End Region

#Region "DMX-RS232 STUFF"

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'turns on dmc1_output driver and sets it up, also sets up timer
        On Error Resume Next
        ' Starting the console also starts the player 2 status timer.
        WA2_Timer.Enabled = True


        ' Fixed line settings of 57600 baud, 8 data bits, 1 stop bit, no parity and a 1500
        ' timeout; only the port number comes from the form, through dmc1comport.
        dmc1_output.BaudRate = 57600
        dmc1_output.Port = dmc1comport.Value
        dmc1_output.DataBit = 8

        dmc1_output.StopBit = Rs232.DataStopBit.StopBit_1
        dmc1_output.Parity = Rs232.DataParity.Parity_None
        dmc1_output.Timeout = 1500

        dmc1_output.Open()
        ' A port that can't be opened is logged, and the console is not started.
        If Not dmc1_output.IsOpen Then Log_Error(Err.Description, "frm_music", "Button2_Click") : Exit Sub
        ' Raises DTR and RTS once the port is open, before any bytes are sent.
        dmc1_output.Dtr = (True)
        dmc1_output.Rts = (True)
        Dim initbytes(2) As Byte
        initbytes(0) = 255
        initbytes(1) = 15
        initbytes(2) = 15
        ' Sends the fixed three-byte start sequence that Button4 also sends.
        dmc1_output.Write(initbytes)

        ' Blocks the UI thread for 1.5 seconds after the start sequence, so the first Timer5
        ' update and incoming events begin only after that pause.
        System.Threading.Thread.Sleep(1500)
        Timer5.Enabled = True
        dmc1_output.EnableEvents()

    End Sub


#Region "FOR TIMER updates"
    ''' <summary>
    ''' Handles one refresh cycle of the console. The left side is updated from winamp1 and the
    ''' right side from winamp2, in this order for each side: time, play, pause, cue, remaining
    ''' seconds and progress bar. At the end it adjusts its own interval. Errors go to
    ''' interface_error, where some kinds resume at the next statement so that one bad value does
    ''' not end the whole cycle.
    ''' </summary>
    Private Sub Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer5.Tick
        'handles info to and from the dmx box and sets update speed
        Dim newhour, newminutes, newseconds As Byte

        On Error GoTo interface_error
        TIMECOUNT = TIMECOUNT + 1
        If TIMECOUNT = 10 Then
            ' With Option Strict Off, Boolean plus 1 flips the value: False (0) + 1 = 1 becomes
            ' True, and True (-1) + 1 = 0 becomes False.
            TIMEPULSE = TIMEPULSE + 1
            TIMECOUNT = 0
        End If

        ' initbuffer3 carries one command at offset 0 and initbuffer6 carries two commands at
        ' offsets 0 and 3; both are reused for every write in this tick, and each dmc call
        ' overwrites its own slot.
        Dim initbuffer3(3) As Byte
        Dim initbuffer6(6) As Byte

        ' Label1 collects a readout for the tick: left time | left remaining <|> right time |
        ' right remaining.
        Label1.Text = ""
        ' An offline player, or one where get_INFO(6) is 0, gets the line placeholder on the time
        ' display instead of a time.
        If winamp1.AppState = "offline" Or winamp1.get_INFO(6) = 0 Then
            Call JS_DMC1.dmc1_time_lines(DMC1.lcdside.left, dmc1_output)
        Else
            Dim temptext As String

            ' In preview mode the display counts down: with a length of 200 and a track time of
            ' 50300, it is given 200000 − 50300 = 149700; otherwise it is given the elapsed 50300.
            If JS_DMC1.leftpreview Then
                temptext = CONV_frametime((winamp1.JS_getTrackLength * 1000) - winamp1.JS_getTrackTime, newhour, newminutes, newseconds)
            Else
                temptext = CONV_frametime(winamp1.JS_getTrackTime, newhour, newminutes, newseconds)
            End If
            ' A blank conversion result is shown as zero time so the display always gets a full
            ' string.
            If temptext = "" Then temptext = "00:00:00"

            Label1.Text = temptext
            Call JS_DMC1.dmc1_time(temptext, DMC1.lcdside.left, dmc1_output)
        End If

        If winamp1.AppState = "playing" Then
            ' PLAY symbol and PLAY LED are sent together in one write, at offsets 0 and 3.
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Left_PLAY_symbol, DMC1.symbol_Action.sOn)
            Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Left_PLAY_light, DMC1.led_Action.LEDon)
        Else
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Left_PLAY_symbol, DMC1.symbol_Action.sOff)
            Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Left_PLAY_light, DMC1.led_Action.LEDoff)
        End If
        dmc1_output.Write(initbuffer6)


        If winamp1.AppState = "paused" Then
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Left_PAUSE_symbol, DMC1.symbol_Action.sOn)
            ' While paused, the PLAY LED follows TIMEPULSE, so it blinks once every ten ticks; the
            ' PAUSE symbol stays lit.
            If TIMEPULSE Then
                Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Left_PLAY_light, DMC1.led_Action.LEDon)
            Else
                Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Left_PLAY_light, DMC1.led_Action.LEDoff)
            End If
            dmc1_output.Write(initbuffer6)
        Else
            ' When not paused, only the PAUSE symbol is cleared; the PLAY LED keeps the state the
            ' previous write gave it.
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Left_PAUSE_symbol, DMC1.symbol_Action.sOff)
            dmc1_output.Write(initbuffer3)
        End If

        ' With Option Strict Off, the Boolean And the number act bitwise, so the CUE symbol lights
        ' only when the player is stopped and get_INFO(6) is nonzero.
        If (winamp1.AppState = "stopped") And winamp1.get_INFO(6) Then
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Left_CUE_symbol, DMC1.symbol_Action.sOn)
        Else
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Left_CUE_symbol, DMC1.symbol_Action.sOff)
        End If
        dmc1_output.Write(initbuffer3)
        Dim remainingseconds As Integer


        ' Track length is scaled by 1000 to match the millisecond track time, then divided back,
        ' and the result is rounded to the nearest whole number when stored: with a length of 200
        ' and a time of 50300, 149700 / 1000 = 149.7 gives 150.
        remainingseconds = Int(winamp1.JS_getTrackLength * 1000 - winamp1.JS_getTrackTime) / 1000
        Label1.Text = Label1.Text & " | " & remainingseconds

        ' Up to 999 seconds is shown as three digits with leading zeros, so 7 becomes "007";
        ' larger values are sent to the lines variant.
        If remainingseconds < 1000 Then
            Call JS_DMC1.dmc1_BPM(remainingseconds.ToString.PadLeft(3, "0"), DMC1.lcdside.left, dmc1_output)
        Else
            Call JS_DMC1.dmc1_BPM_lines(remainingseconds.ToString.PadLeft(3, "0"), DMC1.lcdside.left, dmc1_output)
        End If
        Dim percentagetime As Long
        ' Elapsed share of the track as a whole percent: 50300 / 200000 × 100 = 25.15, which is
        ' stored as 25.
        percentagetime = (winamp1.JS_getTrackTime / (winamp1.JS_getTrackLength * 1000)) * 100
        Call JS_DMC1.dmc1_Percent_Bar(percentagetime, DMC1.lcdside.left, dmc1_output)

        ' The right side repeats the left-side sequence using winamp2, rightpreview and the Right_
        ' symbols and LEDs.
        If winamp2.AppState = "offline" Or winamp2.get_INFO(6) = 0 Then
            Call JS_DMC1.dmc1_time_lines(DMC1.lcdside.right, dmc1_output)
        Else
            Dim temptext As String

            If JS_DMC1.rightpreview Then
                temptext = CONV_frametime((winamp2.JS_getTrackLength * 1000) - winamp2.JS_getTrackTime, newhour, newminutes, newseconds)
            Else
                temptext = CONV_frametime(winamp2.JS_getTrackTime, newhour, newminutes, newseconds)
            End If
            If temptext = "" Then temptext = "00:00:00"


            Label1.Text = Label1.Text & "   <|>   " & temptext
            Call JS_DMC1.dmc1_time(temptext, DMC1.lcdside.right, dmc1_output)
        End If


        If winamp2.AppState = "playing" Then
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Right_PLAY_symbol, DMC1.symbol_Action.sOn)
            Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Right_PLAY_light, DMC1.led_Action.LEDon)
        Else
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Right_PLAY_symbol, DMC1.symbol_Action.sOff)
            Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Right_PLAY_light, DMC1.led_Action.LEDoff)
        End If
        dmc1_output.Write(initbuffer6)


        If winamp2.AppState = "paused" Then
            Call JS_DMC1.dmc_symbol(initbuffer6, 0, DMC1.lcd_symbols.Right_PAUSE_symbol, DMC1.symbol_Action.sOn)
            If TIMEPULSE Then
                Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Right_PLAY_light, DMC1.led_Action.LEDon)
            Else
                Call JS_DMC1.dmc_led(initbuffer6, 3, DMC1.led_option_type.Right_PLAY_light, DMC1.led_Action.LEDoff)
            End If
            dmc1_output.Write(initbuffer6)
        Else
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Right_PAUSE_symbol, DMC1.symbol_Action.sOff)
            dmc1_output.Write(initbuffer3)
        End If

        If (winamp2.AppState = "stopped") And winamp2.get_INFO(6) Then
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Right_CUE_symbol, DMC1.symbol_Action.sOn)
        Else
            Call JS_DMC1.dmc_symbol(initbuffer3, 0, DMC1.lcd_symbols.Right_CUE_symbol, DMC1.symbol_Action.sOff)
        End If
        dmc1_output.Write(initbuffer3)


        remainingseconds = Int(winamp2.JS_getTrackLength * 1000 - winamp2.JS_getTrackTime) / 1000
        Label1.Text = Label1.Text & " | " & remainingseconds

        If remainingseconds < 1000 Then
            Call JS_DMC1.dmc1_BPM(remainingseconds.ToString.PadLeft(3, "0"), DMC1.lcdside.right, dmc1_output)
        Else
            Call JS_DMC1.dmc1_BPM_lines(remainingseconds.ToString.PadLeft(3, "0"), DMC1.lcdside.right, dmc1_output)
        End If
        percentagetime = (winamp2.JS_getTrackTime / (winamp2.JS_getTrackLength * 1000)) * 100
        Call JS_DMC1.dmc1_Percent_Bar(percentagetime, DMC1.lcdside.right, dmc1_output)


        'sets up appropreate time delay
        If winamp1.AppState <> "playing" And winamp1.AppState <> "paused" And winamp2.AppState <> "playing" And winamp2.AppState <> "paused" Then
            If Timer5.Interval < 1000 Then
                Timer5.Interval += 1
                Label2.Text = "Players Stopped, Slowing updates:" & 1001 - Timer5.Interval
            End If
        Else
            ' As soon as either player plays or pauses, the interval drops straight back to 10 and
            ' the message is cleared.
            If Timer5.Interval <> 10 Then
                Timer5.Interval = 10
                Label2.Text = ""
            End If
        End If

        Exit Sub
interface_error:
        ' Error numbers 13 and 6 resume at the next statement, so the remaining display updates of
        ' the tick still run.
        If (Err.Number = 13) Or (Err.Number = 6) Then
            Resume Next
        End If

        Log_Error(Err.Number & " | " & Err.GetException.ToString, "frm_music", "timer5_tick", False)
        ' Any other error is logged and ends the tick; error number 5 also stops Timer5, so
        ' updates stay off until the timer is enabled again.
        If Err.Number = 5 Then
            Timer5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the fixed port 1 with the same line settings as Button2 and turns on receive events,
    ''' but sends no start sequence and turns Timer5 off, so console input is handled without
    ''' display updates.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        On Error Resume Next
        dmc1_output.Port = (1)
        dmc1_output.BaudRate = (57600)
        dmc1_output.DataBit = (8)
        dmc1_output.StopBit = (Rs232.DataStopBit.StopBit_1)
        dmc1_output.Parity = (Rs232.DataParity.Parity_None)
        dmc1_output.Timeout = (1500)
        dmc1_output.Open()
        If Not dmc1_output.IsOpen Then Log_Error(Err.Description, "frm_music", "Button3_Click") : Exit Sub
        dmc1_output.Dtr = (True)
        dmc1_output.Rts = (True)
        dmc1_output.EnableEvents()
        Timer5.Enabled = False
    End Sub

    ''' <summary>
    ''' Sends the same three-byte start sequence as Button2 again, without reopening the port.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        On Error Resume Next

        Dim initbuffer36(2) As Byte
        initbuffer36(0) = 255
        initbuffer36(1) = 15
        initbuffer36(2) = 15
        dmc1_output.Write(initbuffer36)
    End Sub


    ''' <summary>
    ''' Closes the port without stopping Timer5; while the port is closed, the writes in each tick
    ''' fail inside its error handler.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        On Error Resume Next
        dmc1_output.Close()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        On Error Resume Next
        Dim initbuffer36(2) As Byte
        initbuffer36(0) = 255
        initbuffer36(1) = 1
        initbuffer36(2) = 1
        ' Shows the length of the byte array, which is 3, in the form title before sending.
        Me.Text = initbuffer36.Length
        dmc1_output.Write(initbuffer36)
    End Sub

#End Region

#End Region

#Region "DMX-RS232"
    ''' <summary>
    ''' Sends a fixed three-byte sequence; errors are ignored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        Dim temp2(2) As Byte
        temp2(0) = 255
        temp2(1) = 0
        temp2(2) = 0
        dmc1_output.Write(temp2)
    End Sub

    ''' <summary>
    ''' Frames the incoming byte stream. Every received byte is stored at the current index, but the
    ''' index only advances once a frame has started, that is, when it is already above 0 or the
    ''' byte is 144 or 224. A byte of 127 ends the frame, resets the index and parses the buffer, so
    ''' slots 0 to 2 hold the start byte and the next two bytes.
    ''' </summary>
    Private Sub dmc1_output_CommEvent(ByVal source As Rs232, ByVal Mask As Rs232.EventMasks) Handles dmc1_output.CommEvent
        On Error GoTo ErrHandler

        If (Mask And Rs232.EventMasks.evRXChar) > 0 Then
            Dim bytes() As Byte = source.InputStream
            For i As Integer = 0 To bytes.Length - 1
                DMXReciveBUFFER(DMXReciveBUFFERlength) = bytes(i)
                ' The 127 end byte is itself stored, and counted if a frame was open, before the
                ' frame is parsed.
                If DMXReciveBUFFERlength > 0 Or bytes(i) = 144 Or bytes(i) = 224 Then
                    DMXReciveBUFFERlength += 1
                End If
                If bytes(i) = 127 Then
                    DMXReciveBUFFERlength = 0

                    parse_DMC1_Recive(DMXReciveBUFFER)
                    DMXReciveBUFFER.Initialize()
                End If
            Next
        End If

ExitHandler:
        Exit Sub

ErrHandler:
        Log_Error(Err.GetException.ToString, "frm_music", "dmc1_output", False)
        ' Errors are logged and the handler exits; any bytes left in the current batch are
        ' dropped, and the buffer index keeps its value.
        Resume ExitHandler
    End Sub


    ''' <summary>
    ''' Acts on one frame: input(0) is the message kind (224 for knob messages, 144 for button
    ''' messages), input(1) identifies the control and input(2) carries its value. Each test is
    ''' independent, so a frame can trigger more than one of the blocks below.
    ''' </summary>
    Private Sub parse_DMC1_Recive(ByVal input() As Byte)

        On Error GoTo ErrHandler
        Me.GroupBox1.Text = "1 " & 144 & " " & String.Format("0x{0}", input(0).ToString("X")) & " " & String.Format("0x{0}", input(1).ToString("X")) & " " & String.Format("0x{0}", input(2).ToString("X"))
        ' This pair is checked before the message kind, and it toggles between hiding the form
        ' from the taskbar while minimized and showing it in its normal state.
        If input(1) = 91 And input(2) = 64 Then
            If Me.ShowInTaskbar Then
                Me.ShowInTaskbar = False
                Me.WindowState = FormWindowState.Minimized

            Else
                Me.ShowInTaskbar = True
                Me.WindowState = FormWindowState.Normal
            End If

        End If
        If input(0) = 224 Then
            'turn on winamp2 rotary volumn
            If input(1) = 1 And JS_DMC1.rightmatch = True Then
                ' Values below 13 snap to 50. Otherwise control 1 raises the volume above 50 and
                ' control 2 lowers it below 50: an input of 20 gives 37 + 20 = 57 or 63 − 20 = 43,
                ' and both give 50 at 13.
                If input(2) < 13 Then
                    winamp2.Volume(50)
                Else
                    winamp2.Volume(37 + input(2))
                End If
            End If
            If input(1) = 2 And JS_DMC1.rightmatch = True Then
                If input(2) < 13 Then
                    winamp2.Volume(50)
                Else
                    winamp2.Volume(63 - input(2))
                End If
            End If

            ' Controls 3 and 4 mirror 1 and 2 for winamp1 and are gated by leftmatch.
            If input(1) = 3 And JS_DMC1.leftmatch = True Then
                If input(2) < 13 Then
                    winamp1.Volume(50)
                Else
                    winamp1.Volume(37 + input(2))
                End If

            End If
            If input(1) = 4 And JS_DMC1.leftmatch = True Then
                If input(2) < 13 Then
                    winamp1.Volume(50)
                Else
                    winamp1.Volume(63 - input(2))
                End If

            End If
            'update volume
            Dim temparray6(6) As Byte
            Dim voldigit1 As Byte
            Dim voldigit2 As Byte
            ' After any knob message, both sides' two-digit volume readouts are rebuilt from the
            ' players' current volumes and sent as one two-command write per side, at offsets 0
            ' and 3.
            CONV_volume(winamp1.get_INFO(15), voldigit1, voldigit2)
            JS_DMC1.dmc_digit(temparray6, 0, DMC1.lcdside.left, DMC1.lcd_digitplace._1, voldigit1)
            JS_DMC1.dmc_digit(temparray6, 3, DMC1.lcdside.left, DMC1.lcd_digitplace._2, voldigit2)
            dmc1_output.Write(temparray6)
            Call CONV_volume(winamp2.get_INFO(15), voldigit1, voldigit2)
            JS_DMC1.dmc_digit(temparray6, 0, DMC1.lcdside.right, DMC1.lcd_digitplace._1, voldigit1)
            JS_DMC1.dmc_digit(temparray6, 3, DMC1.lcdside.right, DMC1.lcd_digitplace._2, voldigit2)
            dmc1_output.Write(temparray6)
        End If


        If input(0) = 144 Then


            'turn on left shift button
            If input(1) = 90 And input(2) = 64 Then
                ' Shift state follows the button: value 64 sets it and value 0 clears it, so it is
                ' only true while the button is held.
                JS_DMC1.leftshift = True
            End If
            'turn off left shift button
            If input(1) = 90 And input(2) = 0 Then
                JS_DMC1.leftshift = False
            End If

            'left play/pause
            If input(1) = 80 And input(2) = 64 Then
                ' Play/pause toggles pause when the player is playing or paused; when it is
                ' stopped, or while shift is held, it calls play instead.
                If (winamp1.AppState = "playing" Or winamp1.AppState = "paused") And JS_DMC1.leftshift = False Then
                    winamp1.pause_toggle_(0)
                Else
                    winamp1.play_(0)
                End If

            End If
            'stop
            If input(1) = 81 And input(2) = 64 Then
                winamp1.stop_(0)
            End If
            'next
            If input(1) = 88 And input(2) = 64 Then
                winamp1.next_(0)
            End If
            'previous
            If input(1) = 86 And input(2) = 64 Then
                winamp1.previous_(0)
            End If
            'ffwd
            If input(1) = 97 And input(2) = 48 Then
                winamp1.FF5sec_()
            End If
            'fastrewindish
            If input(1) = 97 And input(2) = 32 Then
                winamp1.RW5sec_()
            End If

            'toggle left preview remainding
            If input(1) = 89 And input(2) = 64 Then
                Dim temparray(6) As Byte
                ' Flips leftpreview, which makes Timer5 switch between remaining and elapsed time,
                ' and swaps the REMAIN and ELAPSED symbols in one two-command write.
                If JS_DMC1.leftpreview = True Then
                    JS_DMC1.leftpreview = False
                    JS_DMC1.dmc_symbol(temparray, 0, DMC1.lcd_symbols.Left_REMAIN_symbol, DMC1.symbol_Action.sOff)
                    JS_DMC1.dmc_symbol(temparray, 3, DMC1.lcd_symbols.Left_ELAPSED_symbol, DMC1.symbol_Action.sOn)
                Else
                    JS_DMC1.leftpreview = True
                    JS_DMC1.dmc_symbol(temparray, 0, DMC1.lcd_symbols.Left_REMAIN_symbol, DMC1.symbol_Action.sOn)
                    JS_DMC1.dmc_symbol(temparray, 3, DMC1.lcd_symbols.Left_ELAPSED_symbol, DMC1.symbol_Action.sOff)
                End If
                dmc1_output.Write(temparray)
            End If

            'left pitchctrl
            If input(1) = 82 And input(2) = 64 Then
                Dim temparray(3) As Byte
                ' Flips leftmatch, which decides whether knob controls 3 and 4 move winamp1's
                ' volume, and sends the matching PITCH LED state.
                If JS_DMC1.leftmatch Then
                    JS_DMC1.leftmatch = 0
                    JS_DMC1.dmc_led(temparray, 0, DMC1.led_option_type.Left_PITCH_light, DMC1.led_Action.LEDoff)
                Else
                    JS_DMC1.leftmatch = 1
                    JS_DMC1.dmc_led(temparray, 0, DMC1.led_option_type.Left_PITCH_light, DMC1.led_Action.LEDon)
                End If
                dmc1_output.Write(temparray)
            End If

            'turn on right shift button
            If input(1) = 74 And input(2) = 64 Then
                JS_DMC1.rightshift = True
            End If
            'turn off right shift button
            If input(1) = 74 And input(2) = 0 Then
                ' Cleared with 0, which with Option Strict Off becomes False.
                JS_DMC1.rightshift = 0
            End If
            'right play/pause
            If input(1) = 64 And input(2) = 64 Then

                If (winamp2.AppState = "playing" Or winamp2.AppState = "paused") And JS_DMC1.rightshift = False Then
                    winamp2.pause_toggle_(0)
                Else
                    winamp2.play_(0)
                End If
            End If
            'stop
            If input(1) = 65 And input(2) = 64 Then
                winamp2.stop_(0)
            End If
            'next
            If input(1) = 72 And input(2) = 64 Then
                winamp2.next_(0)
            End If
            'previous
            If input(1) = 70 And input(2) = 64 Then
                winamp2.previous_(0)
            End If
            'ffwd
            If input(1) = 96 And input(2) = 48 Then
                winamp2.FF5sec_()
            End If
            'fastrewindish
            If input(1) = 96 And input(2) = 32 Then
                winamp2.RW5sec_()
            End If

            'toggle right preview remainding
            If input(1) = 73 And input(2) = 64 Then
                Dim temparray(6) As Byte
                If JS_DMC1.rightpreview Then
                    JS_DMC1.rightpreview = False
                    JS_DMC1.dmc_symbol(temparray, 0, DMC1.lcd_symbols.Right_REMAIN_symbol, DMC1.symbol_Action.sOff)
                    JS_DMC1.dmc_symbol(temparray, 3, DMC1.lcd_symbols.Right_ELAPSED_symbol, DMC1.symbol_Action.sOn)
                Else
                    JS_DMC1.rightpreview = True
                    JS_DMC1.dmc_symbol(temparray, 0, DMC1.lcd_symbols.Right_REMAIN_symbol, DMC1.symbol_Action.sOn)
                    JS_DMC1.dmc_symbol(temparray, 3, DMC1.lcd_symbols.Right_ELAPSED_symbol, DMC1.symbol_Action.sOff)
                End If
                dmc1_output.Write(temparray)
            End If

            'right pitchctrl
            If input(1) = 66 And input(2) = 64 Then
                Dim temparray(3) As Byte
                If JS_DMC1.rightmatch Then
                    JS_DMC1.rightmatch = 0
                    JS_DMC1.dmc_led(temparray, 0, DMC1.led_option_type.Right_PITCH_light, DMC1.led_Action.LEDoff)
                Else
                    JS_DMC1.rightmatch = 1
                    JS_DMC1.dmc_led(temparray, 0, DMC1.led_option_type.Right_PITCH_light, DMC1.led_Action.LEDon)
                End If
                dmc1_output.Write(temparray)
            End If

        End If
ExitHandler:
        Exit Sub
ErrHandler:
        Log_Error(Err.GetException.ToString, "frm_music", "parse_DMC1_recive", False)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Stops Timer5 before sending two fixed three-byte messages and closing the port, so no tick
    ''' writes to the port after it closes.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        On Error Resume Next
        Timer5.Enabled = False
        Dim temp(5) As Byte
        temp(0) = 144
        temp(1) = 14
        temp(2) = 0

        temp(3) = 144
        temp(4) = 14
        temp(5) = 4
        dmc1_output.Write(temp)
        dmc1_output.Close()

    End Sub

    Private Sub frm_music_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing the form runs the same shutdown as Button9, so the port is closed whenever the
        ' window closes.
        Button9_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Sends a fixed three-byte sequence whose first byte is 7, and shows the array length, 3, in
    ''' the form title.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        On Error Resume Next
        Dim initbuffer36(2) As Byte
        initbuffer36(0) = 7
        initbuffer36(1) = 0
        initbuffer36(2) = 0
        Me.Text = initbuffer36.Length
        dmc1_output.Write(initbuffer36)

    End Sub


    Private Sub wa1_volume_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles wa1_volume.Scroll
        ' The slider is inverted, so a slider value of 30 sets the volume to 70, which matches the
        ' inversion in WA1_Timer_Tick.
        winamp1.Volume(100 - wa1_volume.Value())
    End Sub

    Private Sub wa2_volume_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles wa2_volume.Scroll
        winamp2.Volume(100 - wa2_volume.Value())
    End Sub

    Private Sub Mix_volume_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Mix_volume.Scroll
        ' Crossfade: a slider value of 30 sets winamp1 to 70 and winamp2 to 30. winamp2 is skipped
        ' when both players carry the same class name, as happens after both Find buttons.
        winamp1.Volume(100 - Mix_volume.Value())
        If winamp2.WindowClassName <> winamp1.WindowClassName Then winamp2.Volume(Mix_volume.Value())
    End Sub

#End Region
End Class
