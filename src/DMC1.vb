''' <summary>
''' Builds three-byte serial messages that set digits, LEDs, symbols and a two-part progress bar on
''' a device with a left and a right side, and sends them through an Rs232 object. Each dmc_ helper
''' writes one message starting with &amp;H90 into a caller-supplied byte array at a given offset.
''' The dmc1_ routines allocate an array sized for several messages, fill it through dmc_digit or
''' dmc_progressbar at offsets 0, 3, 6 and so on, and send the whole array in one serial.Write call.
''' For digits and the progress bar, the side is chosen by adding an lcdside value to the second
''' byte; for LEDs and symbols it is carried in the enum value itself.
''' </summary>
Public Class DMC1
'0x90 XX YY
    Public leftshift As Boolean
    Public rightshift As Boolean
    Public leftpreview As Boolean
    Public rightpreview As Boolean
    Public leftmatch As Boolean
    Public rightmatch As Boolean
    ''' <summary>
    ''' Third byte of an LED message; each right-side LED value is its left counterpart plus 4.
    ''' </summary>
    Public Enum led_option_type As Byte
        Left_PLAY_light = &H0
        Left_CUE_light = &H1
        Left_PITCH_light = &H2
        Right_PLAY_light = &H4
        Right_CUE_light = &H5
        Right_PITCH_light = &H6
    End Enum
    ''' <summary>
    ''' Second byte of an LED message; dmc_led puts the action before the LED selector.
    ''' </summary>
    Public Enum led_Action As Byte
        LEDon = &HD
        LEDoff = &HE
    End Enum

    Public Enum symbol_Action As Byte
        sOn = &HB
        sOff = &HC
    End Enum

    ''' <summary>
    ''' Offset added to a digit place in dmc_digit, or to &amp;HF in dmc_progressbar, so the two
    ''' sides differ only by &amp;H10 in the second byte.
    ''' </summary>
    Public Enum lcdside As Byte
        left = 0
        right = &H10
    End Enum

    ''' <summary>
    ''' Added to a lcd_progressbar pattern in dmc_progressbar; left sets the bit worth 32 above the
    ''' five pattern bits, so XXXXX gives 31 for the right part and 63 for the left.
    ''' </summary>
    Public Enum lcd_progressbar_part As Byte
        left = 32
        right = 0
    End Enum

    ''' <summary>
    ''' Third byte of a symbol message; each Right_ value is its Left_ counterpart plus &amp;H10,
    ''' for example &amp;H9 and &amp;H19 for the two LOOP symbols.
    ''' </summary>
    Public Enum lcd_symbols As Byte
        Left_PLAY_symbol = &H0
        Left_PAUSE_symbol = &H1
        Left_CUE_symbol = &H2
        Left_TRACK_symbol = &H3
        Left_PROGRAM_symbol = &H4
        Left_SINGLE_symbol = &H5
        Left_ELAPSED_symbol = &H6
        Left_REMAIN_symbol = &H7
        Left_PITCH_symbol = &H8
        Left_LOOP_symbol = &H9
        Left_RELOOP_symbol = &HA
        Left_BPM_symbol = &HB
        Left_PITCH_text = &HC
        Left_line_under_progress = &HD
        Left_DOT_in_BPM_field = &HE
        Right_PLAY_symbol = &H10
        Right_PAUSE_symbol = &H11
        Right_CUE_symbol = &H12
        Right_TRACK_symbol = &H13
        Right_PROGRAM_symbol = &H14
        Right_SINGLE_symbol = &H15
        Right_ELAPSED_symbol = &H16
        Right_REMAIN_symbol = &H17
        Right_PITCH_symbol = &H18
        Right_LOOP_symbol = &H19
        Right_RELOOP_symbol = &H1A
        Right_BPM_symbol = &H1B
        Right_PITCH_text = &H1C
        Right_line_under_progress = &H1D
        Right_DOT_in_BPM_field = &H1E
    End Enum

    ''' <summary>
    ''' Each name reads its value as five bits, most significant first, with X for 1 and o for 0;
    ''' for example XoXoo is binary 10100, which is 20.
    ''' </summary>
    Public Enum lcd_progressbar As Byte
        ooooo = 0
        ooooX = 1
        oooXo = 2
        oooXX = 3
        ooXoo = 4
        ooXoX = 5
        ooXXo = 6
        ooXXX = 7
        oXooo = 8
        oXooX = 9
        oXoXo = 10
        oXoXX = 11
        oXXoo = 12
        oXXoX = 13
        oXXXo = 14
        oXXXX = 15
        Xoooo = 16
        XoooX = 17
        XooXo = 18
        XooXX = 19
        XoXoo = 20
        XoXoX = 21
        XoXXo = 22
        XoXXX = 23
        XXooo = 24
        XXooX = 25
        XXoXo = 26
        XXoXX = 27
        XXXoo = 28
        XXXoX = 29
        XXXXo = 30
        XXXXX = 31
    End Enum


    ''' <summary>
    ''' Positions counted from zero, so each name is one more than its value; dmc_digit adds the
    ''' position to the side offset, e.g. right (&amp;H10) plus _5 (4) gives &amp;H14.
    ''' </summary>
    Public Enum lcd_digitplace As Byte
        _1 = 0
        _2 = 1
        _3 = 2
        _4 = 3
        _5 = 4
        _6 = 5
        _7 = 6
        _8 = 7
        _9 = 8
        _10 = 9
        _11 = 10
    End Enum

    ''' <summary>
    ''' Values 0 to 9 equal the digit shown, which lets dmc1_time and dmc1_BPM pass a converted
    ''' character straight through; _Line and _blank follow at 10 and 11.
    ''' </summary>
    Public Enum lcd_digitvalue As Byte
        _0 = 0
        _1 = 1
        _2 = 2
        _3 = 3
        _4 = 4
        _5 = 5
        _6 = 6
        _7 = 7
        _8 = 8
        _9 = 9
        _Line = 10
        _blank = 11
    End Enum

    ''' <summary>
    ''' Writes &amp;H90, side plus place, then the value into BUFFER at bufferstart to
    ''' bufferstart+2, so BUFFER needs at least bufferstart+3 bytes or an IndexOutOfRangeException
    ''' is thrown. The result lives only in BUFFER; the return value is Nothing.
    ''' </summary>
    Public Function dmc_digit(ByRef BUFFER() As Byte, ByVal bufferstart As Byte, ByVal side As lcdside, ByVal digit As lcd_digitplace, ByVal value As lcd_digitvalue) As Array
        BUFFER(bufferstart) = &H90
        BUFFER(bufferstart + 1) = side + digit
        BUFFER(bufferstart + 2) = value
        Return Nothing

    End Function

    ''' <summary>
    ''' Same layout as dmc_digit, but the second byte is the action and the third selects the LED,
    ''' whose value already fixes the side.
    ''' </summary>
    Public Function dmc_led(ByRef BUFFER() As Byte, ByVal bufferstart As Byte, ByVal LEDoption As led_option_type, ByVal Action As led_Action) As Array
        BUFFER(bufferstart) = &H90

        BUFFER(bufferstart + 1) = Action
        BUFFER(bufferstart + 2) = LEDoption

        Return Nothing

    End Function

    ''' <summary>
    ''' Mirrors dmc_led using symbol_Action and lcd_symbols; no lcdside argument is needed because
    ''' the symbol value holds the side.
    ''' </summary>
    Public Function dmc_symbol(ByRef BUFFER() As Byte, ByVal bufferstart As Byte, ByVal lcdsymbols As lcd_symbols, ByVal Action As symbol_Action) As Array
        BUFFER(bufferstart) = &H90

        BUFFER(bufferstart + 1) = Action
        BUFFER(bufferstart + 2) = lcdsymbols

        Return Nothing

    End Function

    ''' <summary>
    ''' Second byte is &amp;HF plus side (&amp;HF left, &amp;H1F right); third byte is pattern plus
    ''' part, so oXXXX (15) on the left part gives 47.
    ''' </summary>
    Public Function dmc_progressbar(ByRef BUFFER() As Byte, ByVal bufferstart As Byte, ByVal lcdprogressbar As lcd_progressbar, ByVal lcdprogressbar_part As lcd_progressbar_part, ByVal side As lcdside) As Array
        BUFFER(bufferstart) = &H90
        BUFFER(bufferstart + 1) = &HF + side
        BUFFER(bufferstart + 2) = lcdprogressbar + lcdprogressbar_part

        Return Nothing

    End Function

    ''' <summary>
    ''' Hands data1 to serial.Write unchanged.
    ''' </summary>
    Public Function send1(ByVal data1 As Array, ByVal serial As Rs232)
        serial.Write(data1)
    End Function

    ''' <summary>
    ''' timeS needs at least eight characters; characters 0, 1, 3, 4, 6 and 7 are read and positions
    ''' 2 and 5 skipped, as in "12:34:56", filling places _3 to _8. Each read character must convert
    ''' through CByte, otherwise an exception is thrown before anything is written to the port.
    ''' </summary>
    Public Sub dmc1_time(ByVal timeS As String, ByVal side As lcdside, ByVal serial As Rs232)
        ' Indices 0 to 17 hold six three-byte messages at offsets 0, 3, 6, 9, 12 and 15.
        Dim BUFFER(17) As Byte
        dmc_digit(BUFFER, 0, side, lcd_digitplace._3, CByte(timeS(0).ToString))
        dmc_digit(BUFFER, 3, side, lcd_digitplace._4, CByte(timeS(1).ToString))
        dmc_digit(BUFFER, 6, side, lcd_digitplace._5, CByte(timeS(3).ToString))
        dmc_digit(BUFFER, 9, side, lcd_digitplace._6, CByte(timeS(4).ToString))
        dmc_digit(BUFFER, 12, side, lcd_digitplace._7, CByte(timeS(6).ToString))
        dmc_digit(BUFFER, 15, side, lcd_digitplace._8, CByte(timeS(7).ToString))
        serial.Write(BUFFER)
    End Sub

    ''' <summary>
    ''' Fills the same six places as dmc1_time with _Line, sent as one 18-byte write.
    ''' </summary>
    Public Sub dmc1_time_lines(ByVal side As lcdside, ByVal serial As Rs232)
        Dim BUFFER(17) As Byte
        dmc_digit(BUFFER, 0, side, lcd_digitplace._3, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 3, side, lcd_digitplace._4, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 6, side, lcd_digitplace._5, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 9, side, lcd_digitplace._6, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 12, side, lcd_digitplace._7, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 15, side, lcd_digitplace._8, lcd_digitvalue._Line)
        serial.Write(BUFFER)
    End Sub

    ''' <summary>
    ''' Reads the first three characters of number into places _9, _10 and _11; a shorter string
    ''' throws IndexOutOfRangeException and a non-numeric character fails in CByte.
    ''' </summary>
    Public Sub dmc1_BPM(ByVal number As String, ByVal side As lcdside, ByVal serial As Rs232)
        ' Nine bytes for three messages.
        Dim BUFFER(8) As Byte
        dmc_digit(BUFFER, 0, side, lcd_digitplace._9, CByte(number(0).ToString))
        dmc_digit(BUFFER, 3, side, lcd_digitplace._10, CByte(number(1).ToString))


        dmc_digit(BUFFER, 6, side, lcd_digitplace._11, CByte(number(2).ToString))
        serial.Write(BUFFER)
    End Sub
    Public Sub dmc1_BPM_lines(ByVal number As String, ByVal side As lcdside, ByVal serial As Rs232)
        Dim BUFFER(8) As Byte
        dmc_digit(BUFFER, 0, side, lcd_digitplace._9, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 3, side, lcd_digitplace._10, lcd_digitvalue._Line)
        dmc_digit(BUFFER, 6, side, lcd_digitplace._11, lcd_digitvalue._Line)
        serial.Write(BUFFER)
    End Sub

    ''' <summary>
    ''' Left-part message at offset 0 and right-part message at offset 3, sent together as six
    ''' bytes.
    ''' </summary>
    Public Sub dmc1_Percent_Bar(ByVal percent As Byte, ByVal side As lcdside, ByVal serial As Rs232)
        Dim BUFFER(5) As Byte

        ' Cases are tested top to bottom and the first true one wins, so each covers from the
        ' previous bound up to its own; e.g. 35 matches Is < 40 and sends left XXoXX (27+32=59)
        ' and right XXXXX (31). Up to 59 one cleared segment moves through the left part while the
        ' right stays full, 60 to 90 do the same on the right part, and from 91 segments clear one
        ' per step, right part first and the left from 95.
        Select Case percent

            Case Is < 10
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 20
                dmc_progressbar(BUFFER, 0, lcd_progressbar.oXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 30
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XoXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 40
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXoXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 50
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXoX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 60
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXX, lcd_progressbar_part.right, side)
            Case Is < 70
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.oXXXX, lcd_progressbar_part.right, side)
            Case Is < 80
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XoXXX, lcd_progressbar_part.right, side)
            ' Covers 80 to 88 only; 89 alone falls to the next case.
            Case Is < 89
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXoXX, lcd_progressbar_part.right, side)
            Case Is < 90
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXoX, lcd_progressbar_part.right, side)
            Case Is < 91
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXXo, lcd_progressbar_part.right, side)
            Case Is < 92
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXXoo, lcd_progressbar_part.right, side)
            Case Is < 93
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.XXooo, lcd_progressbar_part.right, side)
            Case Is < 94
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.Xoooo, lcd_progressbar_part.right, side)
            Case Is < 95
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXX, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
            Case Is < 96
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXXo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
            Case Is < 97
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXXoo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
            Case Is < 98
                dmc_progressbar(BUFFER, 0, lcd_progressbar.XXooo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
            Case Is < 99
                dmc_progressbar(BUFFER, 0, lcd_progressbar.Xoooo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
            ' Reached for 99 up to 255, the Byte maximum, and clears every segment.
            Case Else
                dmc_progressbar(BUFFER, 0, lcd_progressbar.ooooo, lcd_progressbar_part.left, side)
                dmc_progressbar(BUFFER, 3, lcd_progressbar.ooooo, lcd_progressbar_part.right, side)
        End Select
        serial.Write(BUFFER)
    End Sub
End Class
