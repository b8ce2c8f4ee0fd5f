''' <summary>
''' Holds the program's shared state: references to each form, the single DMX_Data instance
''' PRINOREN, one settings object with its parser, and a queue of logged errors. main writes the
''' version file and loads js_startup.txt. It then starts the main form on its own thread and,
''' unless told not to, starts a usage report on another thread. Loaders read a text file from
''' SHOWFOLDER and bind the shared parser to the shared settings object before parsing. They then
''' copy the parsed values into PRINOREN, in that order. Failures go through Log_Error, which queues
''' the text and, unless hidden, shows the one shared error window.
''' </summary>
Module Shared_Stuff
    'forms
    Public FRM_MAIN As JS_MAIN

    Public FRM_DMX_OUTPUT As DMX_Output
    Public FRM_DMX_OUTPUT3 As DMX_Output3
    Public FRM_DMX_OUTPUT4 As DMX_Output4
    Public FRM_RAW_COMMANDS As RAW_commands
    Public FRM_USB_STUFF As USB_Stuff
    Public FRM_JS_TOOLS1 As Tools1
    Public FRM_DMXTESTER As DMX_TEST
    Public FRM_MUSIC1 As frm_music
    Public FRM_softpatch As J_Softpatch
    Public FRM_SHOWplayer As Show_Player
    Public FRM_Network As JS_Network
    Public FRM_FXRunners As Form_FXRunners
    Public FRM_light_setup As Lights_Setup
    'threads
    Private FRM_Main_Thread As System.Threading.Thread
    Public BlankThread As System.Threading.Thread

    ''' <summary>
    ''' Shared DMX state that the loaders here write into and that LOAD_SCENE_CUE_FILE recomputes
    ''' and sends out.
    ''' </summary>
    Public PRINOREN As New DMX_Data
    ''' <summary>
    ''' Seeded with the current second, so only 60 seeds exist, and two runs started in the same
    ''' second give the same sequence.
    ''' </summary>
    Public myRand As New System.Random(Now.Second)

    ''' <summary>
    ''' Relative folder name, so every show file resolves against the process's current directory.
    ''' </summary>
    Public SHOWFOLDER As String = "Sample2"
    Public JS_SettingsFile As New JS_Settings
    Public JS_SettingsParser As New JS_Settings_Parser

    ''' <summary>
    ''' Set once the error window has been created, so Log_Error builds it only on its first visible
    ''' call and reuses it afterwards.
    ''' </summary>
    Public FRM_Errors_started As Boolean = False
    Public FRM_Errors As frm_Error
    Public LoggedErrors As New Queue
    Public APP_MINIMIZED = False

    Public Const MAXFX As Int16 = 40
    <STAThread()> _
    Public Function main(ByVal CmdArgs() As String) As Int32
        Dim s As System.IO.StreamWriter
        Dim do_report_usage As Boolean = True
        ' Written to the current directory and overwritten on each launch.
        s = System.IO.File.CreateText("exe_version.txt")
        s.Write(Application.ProductVersion.ToString)
        s.Flush()
        s.Close()

        ' Runs before the main form's thread starts, so startup settings are applied before the
        ' form is constructed.
        LOAD_Startup_FILE()



        ' ShowDialog on this thread supplies the main form's message loop. main returns 0 right
        ' after starting its threads, while these foreground threads keep the process alive.
        FRM_Main_Thread = New Threading.Thread(AddressOf start_frm_main)
        FRM_Main_Thread.Start()


        If CmdArgs.Length > 0 Then
            For Each arg As String In CmdArgs
                ' Exact, case-sensitive match, and any position among the arguments counts.
                If arg = "-noupdate" Then
                    do_report_usage = False
                End If
            Next
        End If

        If do_report_usage Then
            ' Moves the tracker's URL generation and sending off the startup path.
            BlankThread = New Threading.Thread(AddressOf report_usage)
            BlankThread.Start()
        End If
    End Function
    ''' <summary>
    ''' Blocks its thread until the main form closes, and the form is not disposed here.
    ''' </summary>
    Private Sub start_frm_main()
        FRM_MAIN = New JS_MAIN
        Call FRM_MAIN.ShowDialog()

    End Sub
    ''' <summary>
    ''' Thread entry that shows the form modally and disposes it on close. FRM_DMX_OUTPUT4 still
    ''' points at the disposed instance afterwards.
    ''' </summary>
    Public Sub thread_frm_output4()
        FRM_DMX_OUTPUT4 = New DMX_Output4
        Call FRM_DMX_OUTPUT4.ShowDialog()
        FRM_DMX_OUTPUT4.Dispose()
    End Sub

#Region "generic functions"

    Public Sub report_usage()
        Dim tracker As JS_TRACK
        tracker = New JS_TRACK()
        ' Every failure while building or sending is swallowed without a log entry.
        Try
            tracker.Generate_URL()
            tracker.Send_URL()
        Catch
        End Try
        tracker = Nothing
    End Sub

    ''' <summary>
    ''' Turns milliseconds into "mm:ss:ff", where ff is hundredths. For 125430: totalseconds 125,
    ''' frame Int(430/10)=43, minute 2, second 5, giving "02:05:43". The parts are also returned
    ''' ByRef.
    ''' </summary>
    Public Function CONV_frametime(ByVal input As Int64, ByRef minute As Byte, ByRef second As Byte, ByRef frame As Byte) As String
        Dim retstring As String
            On Error GoTo ErrHandler
            Dim totalseconds As Integer
            totalseconds = CInt(Int(input / 1000))
            frame = CType(Int((input - totalseconds * 1000) / 10), Byte)
            ' From 15360 seconds on, the minute reaches 256 and overflows Byte. Any negative input
            ' makes the minute below zero. Both jump to ErrHandler, returning "00:00:00" with
            ' frame possibly already set.
            minute = CType(Int(totalseconds / 60), Byte)
            second = CType(Int(totalseconds - (minute * 60)), Byte)
            If minute < 10 Then
                retstring = "0" & minute & ":"
            Else
                retstring = minute & ":"
            End If
            If second < 10 Then
                retstring = retstring & "0" & second & ":"
            Else
                retstring = retstring & second & ":"
            End If
            If frame < 10 Then
                retstring = retstring & "0" & frame
            Else
                retstring = retstring & frame
            End If
            Return retstring
ErrHandler:
            Return "00:00:00"
    End Function
    ''' <summary>
    ''' Splits a volume into two digit bytes: 47 gives 4 and 7, and 5 gives 0 and 5.
    ''' </summary>
    Public Function CONV_volume(ByVal input As Byte, ByRef dig1 As Byte, ByRef dig2 As Byte)
            On Error GoTo ErrHandler
            If input >= 10 Then
                dig1 = Byte.Parse(input.ToString.Chars(0))
                dig2 = Byte.Parse(input.ToString.Chars(1))
            End If
            ' Overrides the split of "100" (1 and 0) with 9 and 10. Values 101–255 keep their
            ' first two digits, so 150 gives 1 and 5.
            If input = 100 Then
                dig1 = 9
                dig2 = 10
            End If

            If input < 10 Then
                dig1 = 0
                dig2 = Byte.Parse(input.ToString.Chars(0))
            End If
            Exit Function
ErrHandler:
            dig1 = 10
            dig2 = 10
    End Function
    ''' <summary>
    ''' Every call queues "&lt;Form.Func&gt;message". Hide=True only queues and opens no window.
    ''' </summary>
    Public Sub Log_Error(ByRef err_str As String, ByVal Formname As String, ByVal Funcname As String, Optional ByVal Hide As Boolean = False)

        LoggedErrors.Enqueue("<" & Formname & "." & Funcname & ">" & err_str)
        If Hide = False Then
            If FRM_Errors_started = False Then
                FRM_Errors = New frm_Error()
                FRM_Errors_started = True
            End If
            FRM_Errors.Show()
        End If
    End Sub



#Region "file functions"
    ''' <summary>
    ''' Copies app state into JS_SettingsFile, then overwrites settings.txt, creating the folder if
    ''' needed. The Catch exits early, so "Save Complete." appears only when nothing threw, while
    ''' Finally still runs either way.
    ''' </summary>
    Public Sub SAVE_SETTINGS_FILE()
        Dim debugstring As String = ""
        Try
            JS_SettingsFile.fill_setting_from_app(PRINOREN)
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                System.IO.Directory.CreateDirectory(SHOWFOLDER)
            End If
            Dim s As System.IO.StreamWriter
            s = System.IO.File.CreateText(SHOWFOLDER & "\settings.txt")
            s.Write(JS_SettingsFile.create_Show_file_string)
            s.Flush()
            s.Close()
        Catch ex As Exception
            Log_Error(ex.ToString, "_Shared", "SAVE_SETTINGS_FILE")
            MsgBox("Save failed")
            Exit Sub
        Finally
            If Not debugstring = "" Then
                Log_Error(debugstring, "_Shared", "SAVE_SETTINGS_FILE.warning")
            End If
        End Try
        MsgBox("Save Complete.")
    End Sub

    ''' <summary>
    ''' Lines are joined with no separator, and the final Nothing from ReadLine appends nothing. The
    ''' parser therefore receives the whole file as one string.
    ''' </summary>
    Public Sub LOAD_SETTINGS_FILE()
        Dim debugstring As String = ""
        Dim line, filedata As String
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                Throw New Exception("Show Folder '" & SHOWFOLDER & "' does not exist")
            End If
            Dim s As System.IO.StreamReader
            s = System.IO.File.OpenText(SHOWFOLDER & "\settings.txt")
            line = s.ReadLine
            filedata &= line
            Do Until line Is Nothing
                line = s.ReadLine
                filedata &= line
            Loop
            s.Close()
            ' The parser instance is shared by the settings, cue and startup loads. It is rebound
            ' to the settings object and its error state cleared before each parse.
            JS_SettingsParser.SETscript(JS_SettingsFile)
            JS_SettingsParser.clearerror()

            ' Non-empty text holds parser warnings. Finally logs them even if applying the
            ' settings then throws.
            debugstring = JS_SettingsParser.Main(filedata)

            ' Settings reach PRINOREN only after the parse. A missing folder or file throws before
            ' anything changes.
            JS_SettingsFile.fill_setting_to_app(PRINOREN)

        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "LOAD_SETTINGS_FILE")
            MsgBox("Error Reading Settings File.")
        Finally
            If Not debugstring = "" Then
                Log_Error(debugstring, "_Shared", "LOAD_SETTINGS_FILE.warning")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' On an exception it logs and falls through, returning the default False.
    ''' </summary>
    Public Function Check_if_file_exists(ByVal filename As String) As Boolean
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                Return False
            End If
            If System.IO.File.Exists(System.IO.Path.Combine(SHOWFOLDER, filename)) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "Check_if_file_exists")
        End Try
    End Function

    ''' <summary>
    ''' The target is SHOWFOLDER\ + preCuetxt + CueNum + fileext. For example, "cue", "12" and the
    ''' default ".txt" write "cue12.txt", overwriting any existing file.
    ''' </summary>
    Public Sub SAVE_SCENE_CUE_FILE(ByVal sceneindex As Byte, ByVal preCuetxt As String, ByVal CueNum As String, Optional ByVal fileext As String = ".txt")
        Dim mybytes() As Byte

        Try

            ' The scene's bytes pass through JS_SettingsFile so that create_CUE_file_string
            ' serializes them.
            mybytes = PRINOREN.TEMP_get_Scene_Array(sceneindex)
            JS_SettingsFile.fill_CUE_from_app(mybytes)
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                System.IO.Directory.CreateDirectory(SHOWFOLDER)
            End If
            Dim s As System.IO.StreamWriter
            s = System.IO.File.CreateText(SHOWFOLDER & "\" & preCuetxt & CueNum & fileext)

            s.Write(JS_SettingsFile.create_CUE_file_string)
            s.Flush()
            s.Close()

        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "SAVE_SCENE_CUE_FILE")
            MsgBox("Save failed")
        End Try
    End Sub
    ''' <summary>
    ''' With ignore_error, a failed load returns False silently. Otherwise it logs, shows a box and
    ''' falls out returning the default False. True means the cue was parsed and applied.
    ''' </summary>
    Public Function LOAD_SCENE_CUE_FILE(ByVal sceneindex As Byte, ByVal preCuetxt As String, ByVal CueNum As String, ByVal ignore_error As Boolean, Optional ByVal fileext As String = ".txt") As Boolean
        Dim debugstring As String = ""
        Dim line, filedata As String
        Try
            Try
                If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                    Throw New Exception("Show Folder '" & SHOWFOLDER & "' does not exist")
                End If
                Dim s As System.IO.StreamReader
                s = System.IO.File.OpenText(SHOWFOLDER & "\" & preCuetxt & CueNum & fileext)
                line = s.ReadLine
                filedata &= line
                Do Until line Is Nothing
                    line = s.ReadLine
                    filedata &= line
                Loop
                s.Close()
                JS_SettingsParser.SETscript(JS_SettingsFile)
                JS_SettingsParser.clearerror()

                debugstring = JS_SettingsParser.Main(filedata)

                ' Only this scene is changed, and only after the parse completed.
                PRINOREN.Set_Scene_cue_custom(sceneindex, JS_SettingsFile.fill_CUE_to_app())
                Return True

            Catch ex As Exception
                If ignore_error Then
                    Return False
                End If
                Log_Error(ex.Message, "_Shared", "LOAD_SCENE_FILE")
                MsgBox("Load Scene Failed")
            End Try
        Finally
            ' Runs on every exit, including both Returns, so the output is recomputed and sent
            ' even when loading failed.
            PRINOREN.output_calc()
            PRINOREN.SEND_DMX()
            If Not debugstring = "" Then
                Log_Error(debugstring, "_Shared", "LOAD_SCENE_FILE.warning")
            End If
        End Try
    End Function
    ''' <summary>
    ''' Writes the caller's string verbatim as SHOWFOLDER\filename, with no settings object
    ''' involved.
    ''' </summary>
    Public Sub SAVE_SCENE_CUE_FILE_Direct(ByVal mystring As String, ByVal filename As String)
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                System.IO.Directory.CreateDirectory(SHOWFOLDER)
            End If
            Dim s As System.IO.StreamWriter
            s = System.IO.File.CreateText(SHOWFOLDER & "\" & filename)

            s.Write(mystring)
            s.Flush()
            s.Close()

        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "SAVE_SCENE_CUE_FILE_Direct")
            MsgBox("Save failed")
        End Try
    End Sub
    ''' <summary>
    ''' Same result as Check_if_file_exists, with an explicit False after a logged exception.
    ''' </summary>
    Public Function Check_file_exists_JS(ByVal filename As String) As Boolean
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                Return False
            End If
            Return System.IO.File.Exists(System.IO.Path.Combine(SHOWFOLDER, filename))
        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "Check_file_exists_JS")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reports its outcome as text instead of a message box, leaving display to the caller.
    ''' </summary>
    Public Function SAVE_Lights_tofile(ByVal data1 As String) As String
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                System.IO.Directory.CreateDirectory(SHOWFOLDER)
            End If
            Dim s As System.IO.StreamWriter
            s = System.IO.File.CreateText(SHOWFOLDER & "\lights.txt")
            s.Write(data1)
            s.Flush()
            s.Close()
        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "SAVE_Lights_tofile")
            Return "Save Failed"
        End Try
        Return "Save Complete"
    End Function
    ''' <summary>
    ''' data1 is set only on success, as one string with line breaks removed. A missing folder or
    ''' file is logged and returns False.
    ''' </summary>
    Public Function READ_Lights_fromfile(ByRef data1 As String) As Boolean
        Dim filedata As String = ""
        Dim filelist, line As String
        Try
            If Not System.IO.Directory.Exists(SHOWFOLDER) Then
                Throw New Exception("Show Folder '" & SHOWFOLDER & "' does not exist")
            End If
            Dim s As System.IO.StreamReader
            s = System.IO.File.OpenText(SHOWFOLDER & "\lights.txt")
            line = s.ReadLine
            filedata &= line
            Do Until line Is Nothing
                line = s.ReadLine
                filedata &= line
            Loop
            data1 = filedata
            s.Close()

        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "READ_Lights_fromfile")
            Return False
        End Try
        Return True
    End Function
    Public Sub LOAD_Lights_fromfile()
        Dim Light_ERRORSTR As String
        Dim templights As Lights_File
        Dim Lights_filedata As String

        ' A show folder without lights.txt leaves the current lights untouched and shows nothing.
        If Check_if_file_exists("lights.txt") Then
            templights = New Lights_File
            If Not READ_Lights_fromfile(Lights_filedata) Then
                MsgBox("Error reading lights from file.")
                Exit Sub
            End If

            templights.clearerror()
            Light_ERRORSTR = templights.Lights_Parse(Lights_filedata)
            ' The new set's Serial is the old one plus 2, so 7 becomes 9. The replacement
            ' therefore always carries a different serial.
            templights.templights.Serial = PRINOREN.MY_Lights.Serial + 2
            ' The lights are replaced even when the parse returned warnings. Those warnings are
            ' only logged afterwards.
            PRINOREN.MY_Lights = templights.templights

            If Not Light_ERRORSTR = "" Then
                Log_Error(Light_ERRORSTR, "Parse Lights", "LOAD_Lights_fromfile")
            End If
            ' Runs after the replacement so the recalculation sees the new set.
            PRINOREN.ReCalc_Chan_Color_Group()

        End If
    End Sub

    ''' <summary>
    ''' Adds fixed entries to the existing MY_Lights, and nothing is cleared first.
    ''' </summary>
    Public Sub load_js_test_lights()
        PRINOREN.MY_Lights.addlight(1, 5, "Omega", 255, True)
        PRINOREN.MY_Lights.addlight(17, 5, "Omega", 255, True)
        PRINOREN.MY_Lights.addlight(33, 5, "Omega", 255, True)
        PRINOREN.MY_Lights.addlight(49, 5, "Omega", 255, True)
        PRINOREN.MY_Lights.addlight(65, 4, "Dim", 255, True)
        PRINOREN.MY_Lights.addlight(69, 4, "Dim", 255, True)
        PRINOREN.MY_Lights.addlight(81, 4, "Ledbar", 255, True)
        PRINOREN.MY_Lights.addlight(129, 7, "Hulk", 255, True)

        PRINOREN.MY_Lights.addlight(9, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(13, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(25, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(29, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(41, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(45, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(57, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(61, 4, "Led", 255, True)

        PRINOREN.MY_Lights.addlight(97, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(101, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(113, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(117, 4, "Led", 255, True)
        PRINOREN.MY_Lights.addlight(177, 13, "RGB LED Spot", 0, True)
    End Sub

    ''' <summary>
    ''' Likewise appends a fixed set without clearing.
    ''' </summary>
    Public Sub load_ultanium_test_lights()
        PRINOREN.MY_Lights.addlight(1, 6, "ColorPalette", 255, True)
        PRINOREN.MY_Lights.addlight(7, 6, "Vue-II", 255, True)
        PRINOREN.MY_Lights.addlight(13, 5, "MinSpot", 0, True)
    End Sub
    ''' <summary>
    ''' Reads js_startup.txt from the current directory through the shared parser's Main_startup.
    ''' Errors and warnings are only queued (Hide=True), as main calls this before the main form
    ''' exists.
    ''' </summary>
    Public Sub LOAD_Startup_FILE()
        Dim debugstring As String = ""
        Dim line, filedata As String
        Try
            If Not System.IO.File.Exists("js_startup.txt") Then
                ' If writing the default fails, OpenText then throws, and that failure is logged
                ' hidden.
                Write_new_Startup()
            End If
            Dim s As System.IO.StreamReader
            s = System.IO.File.OpenText("js_startup.txt")
            line = s.ReadLine
            filedata &= line
            Do Until line Is Nothing
                line = s.ReadLine
                filedata &= line
            Loop
            s.Close()
            JS_SettingsParser.SETscript(JS_SettingsFile)
            JS_SettingsParser.clearerror()
            debugstring = JS_SettingsParser.Main_startup(filedata)
            JS_SettingsFile.fill_startup_setting_to_app()

        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "LOAD_Startup_FILE", True)

        Finally
            If Not debugstring = "" Then
                Log_Error(debugstring, "_Shared", "LOAD_Startup_FILE.warning", True)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Overwrites js_startup.txt with a one-entry default. Unlike the loader, its own failure opens
    ''' the error window.
    ''' </summary>
    Public Sub Write_new_Startup()
        Try
            Dim s As System.IO.StreamWriter
            s = System.IO.File.CreateText("js_startup.txt")
            s.Write("Startup_Project$Sample1;")
            s.Flush()
            s.Close()
        Catch ex As Exception
            Log_Error(ex.Message, "_Shared", "Write_new_Startup")
        End Try
    End Sub
#End Region

#End Region

End Module
