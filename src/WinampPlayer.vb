''' <summary>
''' Drives one Winamp instance, identified by WindowClassName. Most public commands first read
''' isRunning, which finds the window again by class and refreshes the cached handle, process ID and
''' state. Messages therefore go to the current window even after Winamp was restarted elsewhere.
''' Each public command writes its name to mvarLastAction on exit, and get_INFO reports it.
''' </summary>
Public Class WinampPlayer
    Private Const WA_MAX_KEYS As Integer = 30
    ''' <summary>
    ''' Holds pairs of command name and Winamp message value at indexes 1 to WA_MAX_KEYS. Index 0 is
    ''' never filled or read. Both Init routines must keep each name and its value on the same
    ''' index.
    ''' </summary>
    Private WACA(WA_MAX_KEYS) As WA_ConstArray
    Private Path2WinampIni As String
    Private Path2WinampM3u As String
    Private mvarhWnd As Integer '// local copy
    Private mvarPID As Integer '// local copy
    Private mvarVersionString As String '// local copy
    Private mvarVersionMajor As Integer '// local copy
    Private mvarVersionMinor As Integer '// local copy
    Private mvarAppState As WA_Status
    Private mvarLastAction As String
    Public Path2WinampExe As String
    Public WindowClassName As String
    Public WindowHidden As Boolean

    ' ------------------------- API Declarations we need -------------------------
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Private Declare Function GetExitCodeProcess Lib "kernel32" (ByVal hProcess As Integer, ByRef lpExitCode As Integer) As Integer
    Private Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Integer, ByVal lOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    Private Declare Function CreateToolhelpSnapshot Lib "kernel32" Alias "CreateToolhelp32Snapshot" (ByVal lFlgas As Integer, ByVal lProcessId As Integer) As Integer
    Private Declare Function ProcessFirst Lib "kernel32" Alias "Process32First" (ByVal hSnapshot As Integer, ByRef uProcess As PROCESSENTRY32) As Integer
    Private Declare Function ProcessNext Lib "kernel32" Alias "Process32Next" (ByVal hSnapshot As Integer, ByRef uProcess As PROCESSENTRY32) As Integer
    Private Declare Sub CloseHandle Lib "kernel32" (ByVal hPass As Integer)
    Private Declare Function TerminateProcess Lib "kernel32" (ByVal hProcess As Integer, ByVal uExitCode As Integer) As Integer
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    Private Declare Function GetWindow Lib "user32" (ByVal hwnd As Integer, ByVal wCmd As Integer) As Integer
    Private Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    Private Declare Function GetWindowTextLength Lib "user32" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Integer, ByRef lpdwProcessId As Integer) As Integer
    Private Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As Integer, ByVal wIndx As Integer) As Integer
    Private Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Declare Function GetParent Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFilename As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Private Declare Function GetFileTime Lib "kernel32" (ByVal hFile As Integer, ByRef lpCreationTime As FileTime, ByRef lpLastAccessTime As FileTime, ByRef lpLastWriteTime As FileTime) As Integer
    Private Declare Function SetFileTime Lib "kernel32" (ByVal hFile As Integer, ByRef lpCreationTime As FileTime, ByRef lpLastAccessTime As FileTime, ByRef lpLastWriteTime As FileTime) As Integer
    Private Declare Function FileTimeToLocalFileTime Lib "kernel32" (ByRef lpFileTime As FileTime, ByRef lpLocalFileTime As FileTime) As Integer
    Private Declare Function FileTimeToSystemTime Lib "kernel32" (ByRef lpFileTime As FileTime, ByRef lpSystemTime As SYSTEMTIME) As Integer
    Private Declare Function SendMessageTimeout Lib "user32" Alias "SendMessageTimeoutA" (ByVal hwnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As String, ByVal fuFlags As Integer, ByVal uTimeout As Integer, ByRef lpdwResult As Integer) As Integer
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function CopyDataSendMessage Lib "user32" Alias "SendMessageA" (ByVal WndID As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As COPYDATASTRUCT) As Integer
    Private Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" (ByVal lpString1 As String, ByVal lpString2 As String) As Integer

    ' --------------------------------- Constants used in our code ---------------------
    Private Const STATUS_PENDING As Integer = &H103&
    Private Const PROCESS_QUERY_INFORMATION As Short = &H400
    Private Const TH32CS_SNAPPROCESS As Integer = &H2&
    Private Const MAX_PATH As Integer = 260
    Private Const PROCESS_TERMINATE As Short = (&H1)
    Private Const GW_HWNDNEXT As Short = 2
    Private Const GENERIC_READ As Integer = &H80000000 '  generic read access
    Private Const OPEN_EXISTING As Short = 3
    Private Const SMTO_ABORTIFHUNG As Short = &H2  'end the wait period if the receiving thread is hung
    Private Const SMTO_BLOCK As Short = &H1  'Prevents the calling thread from processing any other requests until the function returns
    Private Const SMTO_NORMAL As Short = &H0
    Private Const WM_COMMAND As Short = &H111
    Private Const WM_USER As Short = &H400 ' Window message “GetVersion”, “Is Playing”, …
    Private Const WM_COPYDATA As Short = &H4A ' transmitting data
    Private Const WindowClassName_DEFAULT As String = "Winamp v1.x" ' standard value for the window class name

    ' ------------------------- Enumeration (need of) ------------------------------------
    Private Enum WA_Status
        offline = 0 ' Winamp isn’t running
        playing = 1 ' Winamp is playing…
        stopped = 2 ' Winamp is stopped
        paused = 3 ' … is it clear ?
    End Enum
    Private Enum ShellWindowStyle
        vbNormalFocus = 1
        vbNormalNoFocus = 4
        vbHidden = 0
        vbMinimizedNoFocus = 6
        vbMinimizedFocus = 2
        vbMaximizedFocus = 3
    End Enum
    Private Enum DT
        Local = 0 ' Local or remote path
        UNC = 1 ' UNC path
    End Enum 'DT
    Private Enum DirParams
        vbNormal = 1 ' wenn parameter "Attributes" fehlt
        vbDirectory = 2
        vbVolume = 3
    End Enum 'DirParams
    Private Enum FileDateType
        lastModified = 0
        lastAccess = 1
        created = 2
    End Enum 'FileDateType
    Private Enum ReturnIDSelect
        '// Werte die dieser Funktion mitgegeben werden können
        '//Prozeß-ID  des EXE-Files
        ProcessId = 1
        '//Prozeß-ID  des Elternprozesses
        ParentProcessID = 2
        '//Fenster-Handle des ersten Prozesses
        FensterHandle = 3
    End Enum


    ' --------------------------------- Structure we declare here --------------------------
    ' Structure used to pass data to Winamp (WM_COPYDATA).
    Private Structure COPYDATASTRUCT
        Public dwData As Integer ' unspecified data.
        Public cbData As Integer ' indicates the number of bytes passed in lpData. Should be 0 if been not specified.
        Public lpData As String ' data
    End Structure
    ' Structure used get all the active processes in your system.
    Private Structure PROCESSENTRY32
        ''' <summary>
        ''' Field order and sizes must match the native PROCESSENTRY32, which is passed by reference
        ''' to Process32First and Process32Next. szexeFile is an inline buffer of MAX_PATH (260)
        ''' characters.
        ''' </summary>
        Dim dwSize As Integer
        Dim cntUsage As Integer
        Dim th32ProcessID As Integer
        Dim th32DefaultHeapID As Integer
        Dim th32ModuleID As Integer
        Dim cntThreads As Integer
        Dim th32ParentProcessID As Integer
        Dim pcPriClassBase As Integer
        Dim dwFlags As Integer
        <VBFixedString(MAX_PATH), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szexeFile As String 'string
    End Structure
    Private Structure SYSTEMTIME
        ''' <summary>
        ''' Field order must match the native SYSTEMTIME filled by FileTimeToSystemTime.
        ''' </summary>
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliSeconds As Short
    End Structure 'SYSTEMTIME
    Private Structure FileTime
        ''' <summary>
        ''' The two 32-bit halves are in native FILETIME order; do not reorder them.
        ''' </summary>
        Dim dwLowDateTime As Integer
        Dim dwHighDateTime As Integer
    End Structure 'FileTime
    Private Structure PathStrObj
        ' Structure used to split a long dir-string into basic properties.
        '   Used in conjuction with following function: hn_SplitPathStr (ByVal TheLongDirName As String) as PathStrObj
        Public DType As DT
        Public DName As String
        Public PathNoDrive As String
    End Structure 'PathStrObj
    Private Structure FileStrObj
        ' Structure splits a full file-string into basic file properties.
        ' Used in conjuction with following function: hn_FileStrObject (ByVal FName As String) as FileStrObj
        Public ValidPathStr As Boolean
        Public UNC_Path As Boolean
        Public PathFull As String
        Public PathWithDrive As String
        Public PathNoDrive As String
        Public Drive As String ' Drive, ServerName or out of bounds volume
        Public FBasename As String ' Filename + Fileextension, if existant
        Public FName As String ' Filename without extension
        Public FType As String ' Fileextension without Filename
    End Structure
    Private Structure WA_ConstArray
        Public LongVal As Integer ' Long-Wert
        Public StrStr As String ' Korrespondierender String
    End Structure

    ' ------------------------------------------ Pass any parameters to Winamp from terminal ------------------------------------------
    ' winamp [[/OPTION] [FILENAME]]...
    'Options:
    '  /CLASS=     Sets the window classname (for multiple instances, themes, etc)
    '  /TITLE=     Sets the window title (for multiple instances, themes, etc)
    '              NOTE: If you start a second instance of Winamp using a different class,
    '              then using the same title might cause problems.
    '  /ADD        Adds next file to playlist
    '  /ADDDIR     Adds next directory to playlist
    '  /STANDALONE Ignores SingleInstanceMode 
    '  /TV         Jumps to the Videos preference page
    '  /HELP       Shows help about Winamp
    '
    'The following commands tell the current running instance of Winamp to do something:
    '  /SHUTDOWN Quits Winamp
    '  /PLAY     Starts playing the current playlist
    '  /STOP     Stops the current song
    '  /FFWD     Fast-Forwards the current song by 5 seconds
    '  /REW      Rewinds the current song by 5 seconds
    '  /PAUSE    Pauses the current song, or unpauses the current song
    '  /PREV     Jumps to the previous entry in your playlist
    '  /NEXT     Jumps to the next entry in your playlist
    ' -----------------------------------------------------------------------------------------------------------------------------------


    ' ------------------------------------------- LOCAL PRIVATE METHODS ---------------------------------------------------------------
    Private Sub Reset_WA_vars()
        ' Puts the cached fields back to their offline values. The version fields fall back to 1
        ' until WA_getVersion reads a reply.
        mvarhWnd = 1 '// local copy
        mvarPID = 1 '// local copy
        mvarAppState = WA_Status.offline
        mvarVersionString = "1" '// local copy
        mvarVersionMajor = 1 '// local copy
        mvarVersionMinor = 1 '// local copy
    End Sub
    ''' <summary>
    ''' Runs from the constructor. It fills the command table and sets the default class name and a
    ''' visible window before any other member is used. Errors here are swallowed.
    ''' </summary>
    Private Sub Class_Initialize()
        On Error GoTo ErrorHandler
        mvarLastAction = "" ' Reset ! ( Next call will then be "openWinamp" !)
        Init_WAConstStrStr()
        Init_WAConstLongVal()
        WindowClassName = WindowClassName_DEFAULT ' “Standard” Winamp window class name.. (windowClassname might be changed for multiple instances, themes, etc)
        WindowHidden = False ' Initially start with a visible window
ExitSub:
        Exit Sub
ErrorHandler:
        Resume ExitSub
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize()
    End Sub
    Private Sub Class_Terminate()
        On Error GoTo ErrorHandler

ExitSub:
        Exit Sub
ErrorHandler:
        Resume ExitSub
    End Sub

    ' ------------------------------------------------ Public METHODS ------------------------------------------------------------------
    Public ReadOnly Property AppState() As String
        Get
            On Error GoTo ErrorHandler
            ' Queries the status through the cached handle without calling isRunning. The result
            ' reflects the window found by the last check.
            WA_getStatus()
            Select Case mvarAppState
                Case WA_Status.offline
                    AppState = "offline"
                Case WA_Status.stopped
                    AppState = "stopped"
                Case WA_Status.paused
                    AppState = "paused"
                Case WA_Status.playing
                    AppState = "playing"
                Case Else
                    AppState = "N/A"
            End Select
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:AppState Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property
    Public ReadOnly Property VersionString() As String
        Get
            On Error GoTo ErrorHandler
            WA_getVersion()
            VersionString = mvarVersionString
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:VersionString Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property
    Public ReadOnly Property VersionMajor() As Integer
        Get
            On Error GoTo ErrorHandler
            WA_getVersion()
            VersionMajor = mvarVersionMajor
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:VersionMajor Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property
    Public ReadOnly Property VersionMinor() As Integer
        Get
            On Error GoTo ErrorHandler
            WA_getVersion()
            VersionMinor = mvarVersionMinor
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:VersionMinor Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property
    Public ReadOnly Property PID() As Integer
        Get
            ' process id (pid): not definately distinct.
            '       Winamp PIDs can change over time, through child processes that shutdown or restart…
            On Error GoTo ErrorHandler
            ' Reading this refreshes the cached handle through isRunning, and it returns 0 when
            ' Winamp is not running.
            If isRunning Then
                PID = mvarPID
            Else
                PID = 0
            End If
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:PID Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property
    Friend ReadOnly Property isRunning() As Boolean
        Get
            On Error GoTo ErrorHandler
            ' This property has side effects: every read looks the window up by class and
            ' overwrites mvarhWnd and mvarPID. A zero handle means no window of this class exists,
            ' and the cached values are reset.
            mvarhWnd = FindWindow(WindowClassName, vbNullString)
            If mvarhWnd = 0 Then
                Reset_WA_vars()
            Else
                'found Winamp app window -> get it’s PID
                '                         -> and get it’s state (mvarAppState)
                mvarPID = GetWindowTaskID(mvarhWnd)
                ' A window that is found but answers the status query with anything other than 0,
                ' 1 or 3 is treated as offline too.
                WA_getStatus()
                If mvarAppState = WA_Status.offline Then
                    Reset_WA_vars()
                Else
                    'Winamp is running
                    isRunning = True
                End If
            End If
ExitProperty:
            Exit Property
ErrorHandler:
            modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:isRunning Property Get", Nothing)
            Resume ExitProperty
        End Get
    End Property ' check if winamp is running
    Public Function openWinamp(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        ' Nothing happens and False is returned when Path2WinampExe is blank or hn_FileExists
        ' rejects it. The ini and m3u paths are set only after this check.
        Select Case Len(Trim(Path2WinampExe)) > 0 And hn_FileExists(Path2WinampExe)
            Case True
                With hn_FileStrObject(Path2WinampExe)
                    ' The ini and playlist paths are taken from the folder of the executable.
                    ' WA_writeInternalPlaylist reads the m3u path.
                    Path2WinampIni = .PathWithDrive & "\" & "winamp.ini"
                    Path2WinampM3u = .PathWithDrive & "\" & "winamp.m3u"
                End With
                ' An instance already running under this class is reused, and no second copy is
                ' started.
                If isRunning Then
                    WA_getVersion()
                    openWinamp = True
                    currentTrackNumber = WA_getTrackNumber() '0 if stopped or paused
                Else
                    ' Start it without playlist: this simplifies it a lot - then let our scripts load the playlist if preferred;
                    '       this way playlist can be managed more easily through our scripts without winamp interaction completly.
                    mvarhWnd = Shell2hWnd(Path2WinampExe & " /CLASS=" & """" & WindowClassName & """", CShort(IIf(WindowHidden, ShellWindowStyle.vbHidden, ShellWindowStyle.vbNormalNoFocus)))
                    ' The new instance needs a moment to create its window: isRunning looks it up
                    ' by class, replacing the handle Shell2hWnd returned, for up to 5 s.
                    Dim waitUntil As Date = Now.AddSeconds(5)
                    Do Until isRunning Or Now > waitUntil
                        System.Threading.Thread.Sleep(100)
                    Loop
                    ' Sends the stop command (40047, "stop" in the command table) to the new
                    ' instance, leaving it stopped with no playlist loaded by this class.
                    sm_L(40047)
                    ' If the window is still not there, openWinamp returns False.
                    If isRunning Then
                        WA_getVersion()
                        openWinamp = True
                        currentTrackNumber = WA_getTrackNumber() '0 if stopped or paused
                    End If
                End If
        End Select
ExitFunction:
        ' mvarLastAction is written on every exit path, including after an error.
        mvarLastAction = "openWinamp"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:openWinamp Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function closeWinamp(Optional ByVal KillProcessToo As Boolean = False) As Boolean
        On Error GoTo ErrorHandler
        If Not isRunning Then
            closeWinamp = True
            GoTo ExitFunction
        End If
        sm_L(40047)
        sm_L(40001)
        ' mvarPID was refreshed by the isRunning call at the start, so the process killed is the
        ' one that owned the window then. It is killed only after the close command has returned.
        If KillProcessToo Then KillProcess(mvarPID)
        ' Returns True only when isRunning reports False afterwards.
        If Not isRunning Then
            closeWinamp = True
        End If
ExitFunction:
        mvarLastAction = "closeWinamp"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:closeWinamp Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function restartWinamp(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        On Error GoTo ErrorHandler
        If Not isRunning Then
            restartWinamp = openWinamp(currentTrackNumber)
        Else
            ' The volume is read from the old instance and muted before stop and close. The saved
            ' level is applied to the new instance only if openWinamp succeeds.
            Dim _vol As Short = WA_getVolume()
            Volume(0)
            sm_L(40047)
            sm_L(40001)
            restartWinamp = openWinamp(currentTrackNumber)
            If restartWinamp Then Volume(_vol)
        End If
ExitFunction:
        mvarLastAction = "restartWinamp"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:restartWinamp Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function pause_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        If isRunning Then
            ' 40046 is the command pause_toggle_ sends unconditionally, so here it is sent only
            ' from the playing state (1). An already paused player is left alone and still returns
            ' True.
            If sm_S(104) = "1" Then
                sm_L(40046)
            End If
            pause_ = sm_S(104) = "3"
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "pause"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:pause_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function unpause_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        If isRunning Then
            ' Sent only from the paused state (3), since 40046 toggles. An already playing player
            ' returns True without a message.
            If sm_S(104) = "3" Then
                sm_L(40046)
            End If
            unpause_ = sm_S(104) = "1"
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "unpause"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:unpause_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function pause_toggle_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        If isRunning Then
            sm_L(40046)
            ' Returns True when the toggle left the player paused, and False when it left it
            ' playing or stopped.
            pause_toggle_ = sm_S(104) = "3"
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "pause"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:pause_toggle_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function FF5sec_() As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            sm_L(40060)
            ' The seek succeeds while a track is playing (1) or paused (3).
            FF5sec_ = sm_S(104) <> "0"
        End If
ExitFunction:
        mvarLastAction = "FF5sec"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:FF5sec_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function RW5sec_() As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            sm_L(40061)
            RW5sec_ = sm_S(104) <> "0"
        End If
ExitFunction:
        mvarLastAction = "RW5sec"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:RW5sec_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function play_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        If isRunning Then
            ' With an empty playlist nothing is sent, False is returned and currentTrackNumber is
            ' left unchanged.
            If WA_getTrackCount() >= 1 Then
                sm_L(40045)
                play_ = sm_S(104) = "1"
                currentTrackNumber = WA_getTrackNumber()
            End If
        End If
ExitFunction:
        mvarLastAction = "play"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:play_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function stop_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        If isRunning Then
            ' Stop is sent only when the status is not already 0. A stopped player still returns
            ' True.
            If Not sm_S(104) = "0" Then
                sm_L(40047)
            End If
            stop_ = sm_S(104) = "0"
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "stop"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:stop_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function next_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        Dim _currTrNum As Short
        If isRunning Then
            ' Success is judged by a change of the track number. A one-track playlist, or any case
            ' where the position stays the same, reports False.
            _currTrNum = WA_getTrackNumber()
            sm_L(40048)
            next_ = Not WA_getTrackNumber() = _currTrNum '// true if success
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "next"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:play_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function previous_(Optional ByRef currentTrackNumber As Short = 0) As Boolean
        ' call with an OptArgument currentTrackNumber to get the currentTrackNumber returned - no extra call needed then.
        On Error GoTo ErrorHandler
        Dim _currTrNum As Short
        If isRunning Then
            ' Same rule as next_: True only when the track number changed.
            _currTrNum = WA_getTrackNumber()
            sm_L(40044)
            previous_ = Not WA_getTrackNumber() = _currTrNum '// true if success
            currentTrackNumber = WA_getTrackNumber() '0 if stopped
        End If
ExitFunction:
        mvarLastAction = "previous"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:play_ Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function shuffle_on(ByRef YES As Boolean) As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            If YES Then
                ' Returns False when the setting already matches YES, because WA_setShuffle sends
                ' nothing in that case.
                shuffle_on = WA_setShuffle(1)
            Else
                shuffle_on = WA_setShuffle(0)
            End If
        End If
ExitFunction:
        mvarLastAction = "shuffle_on " & IIf(YES, "yes", "no")
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:shuffle_on Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function repeat_on(ByRef YES As Boolean) As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            If YES Then
                ' Returns False when the setting already matches YES, because WA_setRepeat sends
                ' nothing in that case.
                repeat_on = WA_setRepeat(1)
            Else
                repeat_on = WA_setRepeat(0)
            End If
        End If
ExitFunction:
        mvarLastAction = "repeat_on " & IIf(YES, "yes", "no")
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:repeat_on Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function Volume(ByVal value As Short) As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            ' Only 0 to 100 is accepted. Other values send nothing and return False.
            Volume = WA_setVolume(value)
        End If
ExitFunction:
        mvarLastAction = "Volume " & CStr(value)
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:Volume Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function Panning(ByVal value As Short) As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            ' Only 0 to 100 is accepted; WA_setPanning maps 50 to raw 0.
            Panning = WA_setPanning(value)
        End If
ExitFunction:
        mvarLastAction = "Panning " & CStr(value)
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:Panning Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function gotoTrackNumber(ByVal value As Short, Optional ByRef PlayIt As Boolean = True) As Boolean
        On Error GoTo ErrorHandler
        If isRunning Then
            ' The return value reflects only the jump; play_ is still called when PlayIt is True,
            ' whatever the jump returned. play_ overwrites mvarLastAction, but the exit line
            ' writes it again, so get_INFO reports gotoTrackNumber.
            gotoTrackNumber = WA_setTrackNumber(value)
            If PlayIt Then play_()
        End If
ExitFunction:
        mvarLastAction = "gotoTrackNumber " & CStr(value) & IIf(PlayIt, " and play it", "")
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:gotoTrackNumber Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function Playlistfile_load(ByVal Path2Playlistfile As String) As Boolean
        On Error GoTo ErrorHandler
        Select Case hn_FileExists(Path2Playlistfile) AndAlso isRunning 'above function checks also if file is there
            Case True
                ' Order matters. The volume is saved and muted, playback stopped, the playlist
                ' cleared and the file enqueued, then the volume restored. The file is not played.
                ' The return value only says Winamp is still running, not that the enqueue worked.
                Dim _vol As Short = WA_getVolume()
                Volume(0)
                '1. delete previous playlist - 2. enqueue desired playlist
                sm_L(40047)
                clear_WA_Playlist()
                Playlistfile_enqueue(Path2Playlistfile)
                Volume(_vol)
                Playlistfile_load = isRunning
        End Select
ExitFunction:
        mvarLastAction = "Playlistfile_load " & Path2Playlistfile
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:Playlistfile_load Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function Musicfile_load(ByVal Path2Musicfile As String) As Boolean
        On Error GoTo ErrorHandler
        ' A single music file goes through the same clear-and-enqueue path as a playlist file. The
        ' exit line here overwrites the "Playlistfile_load" entry in mvarLastAction.
        Musicfile_load = Playlistfile_load(Path2Musicfile)
ExitFunction:
        mvarLastAction = "Musicfile_load " & Path2Musicfile
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:Musicfile_load Method", Nothing)
        Resume ExitFunction
    End Function
    Public Sub Playlistfile_enqueue(ByVal Path2Playlistfile As String)
        On Error GoTo ErrorHandler
        Select Case hn_FileExists(Path2Playlistfile) AndAlso isRunning
            Case True
                Dim cds As COPYDATASTRUCT
                ' cbData counts the characters plus one for the terminating null. For "C:\a.m3u"
                ' (8 characters) it is 9.
                cds.cbData = Len(Path2Playlistfile) + 1
                cds.dwData = 100
                cds.lpData = Path2Playlistfile
                ' Goes to the handle refreshed by the isRunning check just above. The reply is not
                ' used.
                CopyDataSendMessage(mvarhWnd, WM_COPYDATA, 0, cds)
        End Select
ExitFunction:
        mvarLastAction = "Playlistfile_enqueue " & Path2Playlistfile
        Exit Sub
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:Playlistfile_enqueue Method", Nothing)
        Resume ExitFunction
    End Sub
    Public Function clear_WA_Playlist() As Boolean
        On Error GoTo ErrorHandler
        ' Does not call isRunning, so the message goes to the handle from the most recent check.
        ' Returns True when the track count read afterwards is 0.
        sm_S(101)
        clear_WA_Playlist = WA_getTrackCount() = 0
ExitFunction:
        mvarLastAction = "clear_WA_Playlist"
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:clear_WA_Playlist Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function get_INFO() As String()
        '17 items, names as returned by get_InfoNames
        On Error GoTo ErrorHandler
        ' Holds 17 entries, indexes 0 to 16, in the order of get_InfoNames. Any change here must
        ' be matched there.
        Dim TMParr(16) As String
        Dim I As Short
        If isRunning Then
            ' Passing True strips "[Stopped]" and "[Paused]" from the title as well as " -
            ' Winamp".
            TMParr(0) = WA_getTrackTitle(True)
            'TMParr(1) -> LastAction, set below
            TMParr(2) = VersionString()
            TMParr(3) = AppState()
            TMParr(4) = ConvSecToTime(WA_getTracklength())
            TMParr(5) = ConvSecToTime(WA_getTrackTimeposition())
            TMParr(6) = CStr(WA_getTrackCount())
            TMParr(7) = CStr(WA_getTrackNumber())
            TMParr(8) = sm_S(126, 0) '//Samplerate
            TMParr(9) = sm_S(126, 1) '//Bitrate
            TMParr(10) = sm_S(126, 2) '//AudioChannels
            ' Index 11 is not assigned in this branch. It is "0" only when Winamp is not running.
            TMParr(12) = "1" ' isRunning
            TMParr(13) = CStr(WA_getRepeat()) '//Repeat
            TMParr(14) = CStr(WA_getShuffle()) '//Shuffle
            TMParr(15) = CStr(WA_getVolume()) '//Volume
            TMParr(16) = CStr(WA_getPanning()) '//Panning
        Else
            'not running: return "0" for every item
            For I = LBound(TMParr) To UBound(TMParr)
                TMParr(I) = "0"
            Next
        End If
        ' Set after both branches, so LastAction is reported even when Winamp is offline.
        TMParr(1) = IIf(mvarLastAction = "", "get_INFO", mvarLastAction) ' last action, or "get_INFO" if none run yet
        get_INFO = TMParr
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:get_INFO Method", Nothing)
        Resume ExitFunction
    End Function
    Public Function get_InfoNames() As String()
        On Error GoTo ErrorHandler
        ' Callers pair these names with get_INFO by index. Keep the order and spelling, including
        ' "RefreshNeeeded".
        get_InfoNames = New String() _
                {"Tracktitle", "LastAction", _
                "Version", "AppState", _
                "Tracklength", "TrackTimeposition", _
                "TrackCount", "TrackNumber", _
                "SampleRate", "Bitrate", "Channels", _
                "RefreshNeeeded", "isRunning", "Repeat_on", _
                "Shuffle_on", "Volume", "Panning"}
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "WinampPlayer:get_InfoNames Method", Nothing)
        Resume ExitFunction
    End Function

    ' ------------------------------------------------ Private METHODS -----------------------------------------------------------------
    Private Sub WA_getVersion()
        Dim _vers As Integer

        ' The reply to WM_USER with command 0 is read as the version number.
        _vers = SendMessage(mvarhWnd, WM_USER, 0, 0)
        ' Worked example: a reply whose hex form is "5123" gives major 5, minor 3 and
        ' VersionString "5.13"; the third hex digit is not used. Replies of three or fewer hex
        ' digits leave the previous values in place, which are 1 after a reset.
        If Len(Hex(_vers)) > 3 Then
            mvarVersionMajor = CInt(Left(Hex(_vers), 1)) '// "Major Versionnr"
            mvarVersionMinor = CInt(Right(Hex(_vers), Len(Hex(_vers)) - 3)) '// "Minor Versionnr"

            mvarVersionString = Left(Hex(_vers), 1) & "."
            mvarVersionString = mvarVersionString & Mid(Hex(_vers), 2, 1)
            mvarVersionString = mvarVersionString & Right(Hex(_vers), Len(Hex(_vers)) - 3)
        End If
    End Sub
    Private Sub WA_getStatus()
        ' Status 1 is playing, 3 paused and 0 stopped. Any other reply counts as offline, and
        ' isRunning then resets the cached state.
        Select Case CInt(sm_S(104))
            Case 1
                mvarAppState = WA_Status.playing
            Case 3
                mvarAppState = WA_Status.paused
            Case 0
                mvarAppState = WA_Status.stopped
            Case Else
                mvarAppState = WA_Status.offline
        End Select
    End Sub
    Private Function WA_getVolume() As Short
        ' The getters pass -666 where the setters pass the new value. Raw 0 to 255 is scaled to 0
        ' to 100 and rounded into a Short, e.g. raw 128 gives 50.
        WA_getVolume = (CShort(sm_S(122, -666)) / 255) * 100
    End Function
    Private Function WA_getPanning() As Short
        ' Raw pan is offset by 127 before scaling. Raw 0 gives 49.8, rounded to 50; raw 127 gives
        ' 100; raw -128 gives 0.
        WA_getPanning = ((CShort(sm_S(123, -666)) + 127) / 255) * 100
    End Function
    Private Function WA_getRepeat() As Short
        WA_getRepeat = CShort(sm_S(251, -666))
    End Function
    Private Function WA_getShuffle() As Short
        WA_getShuffle = CShort(sm_S(250, -666))
    End Function
    Private Function WA_getTrackNumber() As Short
        ' Winamp's position is 0-based. Adding 1 makes it 1-based like WA_setTrackNumber, so index
        ' 0 is track 1.
        WA_getTrackNumber = CDbl(sm_S(125, 0)) + 1
    End Function
    Private Function WA_getTrackCount() As Short
        WA_getTrackCount = CShort(sm_S(124, 0))
    End Function
    Private Function WA_getTracklength() As Short
        WA_getTracklength = CShort(sm_S(105, 1))
    End Function
    Private Function WA_getTrackTimeposition() As Short
        ' Milliseconds are divided by 1000 and rounded into a Short, e.g. 210400 ms gives 210
        ' seconds. A Short holds at most 32767 seconds, so longer positions raise an overflow
        ' error.
        WA_getTrackTimeposition = CInt(sm_S(105, 0)) / 1000 'In milliseconds if Flag = 0
    End Function
    Public Function JS_getTrackTime() As Long
        JS_getTrackTime = CLng(sm_S(105, 0)) 'In milliseconds if Flag = 0
    End Function
    Public Function JS_getTrackLength() As Long
        JS_getTrackLength = CLng(sm_S(105, 1)) 'In seconds if Flag = 1
    End Function
    Private Function WA_getTrackTitle(Optional ByRef WithOutStatus As Boolean = False) As String
        ' For a title "Song - Winamp [Paused]", the first step gives "Song [Paused]". With
        ' WithOutStatus, the result is "Song".
        WA_getTrackTitle = Trim(ReplaceStr(GetWindowTitle(mvarhWnd), " - Winamp", ""))
        If WithOutStatus Then
            WA_getTrackTitle = Trim(ReplaceStr(WA_getTrackTitle, "[Stopped]", ""))
        End If
        If WithOutStatus Then
            WA_getTrackTitle = Trim(ReplaceStr(WA_getTrackTitle, "[Paused]", ""))
        End If
    End Function
    Private Function WA_setRepeat(ByVal value As Short) As Boolean
        ' The command is sent only when the current state differs. When it already matches, the
        ' function returns False without sending anything. The state is read again afterwards, so
        ' True means the change took effect.
        If Not value = WA_getRepeat() Then
            sm_L(40022)
            WA_setRepeat = WA_getRepeat() = value
        End If
    End Function
    Private Function WA_setShuffle(ByVal value As Short) As Boolean
        If Not value = WA_getShuffle() Then
            sm_L(40023)
            WA_setShuffle = WA_getShuffle() = value
        End If
    End Function
    Private Function WA_setVolume(ByVal value As Short) As Boolean
        'values from 0 to 100 (100% = 255 in internal units)
        If value >= 0 And value <= 100 Then
            ' Percent to raw: 50 gives 127.5, which rounds to 128 when passed as Integer. Reading
            ' 128 back gives 50 again.
            sm_S(122, value * 255 / 100)
            WA_setVolume = WA_getVolume() = value
        End If
    End Function
    Private Function WA_setPanning(ByVal value As Short) As Boolean
        If value >= 0 And value <= 100 Then
            ' Percent to raw pan: 0 gives -128, 50 gives -0.5 (rounded to 0), and 100 gives 127.
            ' WA_getPanning turns these back into 0, 50 and 100.
            sm_S(123, ((value * 255 / 100) - 128))
            WA_setPanning = WA_getPanning() = value
        End If
    End Function
    Private Function WA_setTrackNumber(ByVal value As Short) As Boolean
        ' Track = internal index +1: counting starts with 1….
        Dim _running As Boolean
        ' Accepts only 1 up to the current track count. Zero, negative values and values past the
        ' end send nothing and return False.
        If value > 0 And CInt(sm_S(124)) >= value Then
            ' Playback is stopped before the position is set and restarted after it, but only when
            ' it was playing; a paused or stopped player stays as it is. Track 3 is set as index
            ' 2.
            _running = sm_S(104) = "1" '//playing
            If _running Then sm_L(40047)
            sm_S(121, value - 1) '// Set new tracknumber
            If _running Then sm_L(40045)
            WA_setTrackNumber = value = WA_getTrackNumber()
        End If
    End Function
    Private Function WA_writeInternalPlaylist() As Boolean
        '// return True, if file was written
        WA_writeInternalPlaylist = True
        Dim tLastWrite_m3u As Date
        Dim tLastWrite_m3u2 As Date
        ' Compares the m3u's last-write time before and after asking Winamp to write the playlist.
        ' Returns False if either read fails. It also returns False when the new write falls in
        ' the same second as the previous one, because ReadFileTime keeps whole seconds only.
        If Not ReadFileTime(Path2WinampM3u, tLastWrite_m3u) Then WA_writeInternalPlaylist = False
        sm_S(120, 0) '  writes the playlist to “winamp.m3u”
        If Not ReadFileTime(Path2WinampM3u, tLastWrite_m3u2) Then WA_writeInternalPlaylist = False
        If WA_writeInternalPlaylist Then
            WA_writeInternalPlaylist = Not tLastWrite_m3u = tLastWrite_m3u2
        End If
    End Function

    ' ------------------------------------------------ Private REAL I/O COMMANDS CALLERS -----------------------------------------------------
    Private Function sm_L(ByRef cmd As Integer, Optional ByRef val_ As Integer = 0) As Integer
        '// Benötigte Args: hWnd, Messagewert, Parameter 1, Parameter 2
        sm_L = SendMessage(mvarhWnd, WM_COMMAND, cmd, val_)
    End Function
    ''' <summary>
    ''' sm_S sends WM_USER with the value in wParam and the command in lParam, and returns the reply
    ''' as a string. sm_L sends WM_COMMAND with the command in wParam and the value in lParam.
    ''' Callers compare sm_S replies as strings, e.g. "1" for playing and "3" for paused.
    ''' </summary>
    Private Function sm_S(ByRef cmd As Integer, Optional ByRef val_ As Integer = 0) As String
        '// Benötigte Args: hWnd, Messagewert, Parameter 1, Parameter 2
        sm_S = CStr(SendMessage(mvarhWnd, WM_USER, val_, cmd))
    End Function
    ''' <summary>
    ''' Wait in milliseconds per command: 5000 for close (40001) and 3000 for every other command.
    ''' </summary>
    Private Function get_SMTimeout(ByRef cmd As Integer) As Integer
        Select Case cmd
            Case 40001
                get_SMTimeout = 5000
            Case Else
                get_SMTimeout = 3000
        End Select
    End Function
    ''' <summary>
    ''' Names must stay on the same index as their values in Init_WAConstLongVal, because Str2Long
    ''' finds a value by name through that index. Indexes 24 to 30 are spare slots with an empty
    ''' name and value 0.
    ''' </summary>
    Private Sub Init_WAConstStrStr()
        WACA(1).StrStr = "openWinamp"
        WACA(2).StrStr = "get_INFO"
        WACA(3).StrStr = "closeWinamp"
        WACA(4).StrStr = "loadPlaylistFile"
        WACA(5).StrStr = "enquePlaylistFile"
        WACA(6).StrStr = "loadMusicFile"
        WACA(7).StrStr = "enqueMusicFile"
        WACA(8).StrStr = "previous"
        WACA(9).StrStr = "play"
        WACA(10).StrStr = "pause"
        WACA(11).StrStr = "stop"
        WACA(12).StrStr = "next"
        WACA(13).StrStr = "restartWinamp"
        WACA(14).StrStr = "fadeout"
        WACA(15).StrStr = "stop_at_Trackend"
        WACA(16).StrStr = "repeat_on"
        WACA(17).StrStr = "shuffle_on"
        WACA(18).StrStr = "gotoTrackNumber"
        WACA(19).StrStr = "gotoFirstTrack"
        WACA(20).StrStr = "gotoLastTrack"
        WACA(21).StrStr = "Volume"
        WACA(22).StrStr = "Panning"
        WACA(23).StrStr = "clear_WA_Playlist"
        WACA(24).StrStr = ""
        WACA(25).StrStr = ""
        WACA(26).StrStr = ""
        WACA(27).StrStr = ""
        WACA(28).StrStr = ""
        WACA(29).StrStr = ""
        WACA(WA_MAX_KEYS).StrStr = ""
    End Sub
    Private Sub Init_WAConstLongVal()
        WACA(1).LongVal = 50000
        WACA(2).LongVal = 55555
        WACA(3).LongVal = 40001
        WACA(4).LongVal = 60010
        WACA(5).LongVal = 60011
        WACA(6).LongVal = 60020
        WACA(7).LongVal = 60021
        WACA(8).LongVal = 40044
        WACA(9).LongVal = 40045
        WACA(10).LongVal = 40046
        WACA(11).LongVal = 40047
        WACA(12).LongVal = 40048
        WACA(13).LongVal = 135
        WACA(14).LongVal = 40147
        WACA(15).LongVal = 40157
        WACA(16).LongVal = 40022
        WACA(17).LongVal = 40023
        WACA(18).LongVal = 121
        WACA(19).LongVal = 40154
        WACA(20).LongVal = 40158
        WACA(21).LongVal = 122
        WACA(22).LongVal = 123
        WACA(23).LongVal = 101
        WACA(24).LongVal = 0
        WACA(25).LongVal = 0
        WACA(26).LongVal = 0
        WACA(27).LongVal = 0
        WACA(28).LongVal = 0
        WACA(29).LongVal = 0
        WACA(WA_MAX_KEYS).LongVal = 0
    End Sub
    Private Function Long2Str(ByRef inputLong As Integer) As String
        Dim i As Short
        If inputLong < 1 Or inputLong > WA_MAX_KEYS Then
            Long2Str = ""
            Exit Function
        End If
        For i = 1 To WA_MAX_KEYS
            If WACA(i).LongVal = inputLong Then
                Long2Str = WACA(i).StrStr
                Exit Function
            End If
        Next
        Long2Str = ""
    End Function
    ''' <summary>
    ''' Input is trimmed before comparing. An unknown name returns 0, and so does a blank one, since
    ''' the spare slots carry 0.
    ''' </summary>
    Private Function Str2Long(ByRef inputStr As String) As Integer
        Dim i As Short
        For i = 1 To WA_MAX_KEYS
            If WACA(i).StrStr = Trim(inputStr) Then
                Str2Long = WACA(i).LongVal
                Exit Function
            End If
        Next
        Str2Long = 0
    End Function
    Private Function ConvSecToTime(ByVal value As Short) As String
        On Error GoTo ErrorHandler
        ' Minutes are not capped at 59 and hours are not split out, e.g. 6000 seconds gives
        ' "100:00".
        Dim val_min As Short = Int(value / 60)
        '210 / 60 = 3 -> min
        '210 - 3 * 60 = 30 -> sec
        Dim val_sec As Short = value - (val_min * 60)
        If val_min < 10 Then
            ConvSecToTime = "0" & CStr(val_min) & ":"
        Else
            ConvSecToTime = CStr(val_min) & ":"
        End If
        If val_sec < 10 Then
            ConvSecToTime = ConvSecToTime & "0" & CStr(val_sec)
        Else
            ConvSecToTime = ConvSecToTime & CStr(val_sec)
        End If
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ConvSecToTime", Err)
        Resume ExitFunction
    End Function
    Private Function ConvTimeToSec(ByVal value As String) As Short
        On Error GoTo ErrorHandler
        ' Expects "m:ss" or "mm:ss", e.g. "03:30" gives 210. Without ":", Left gets a length of -1
        ' and raises an error; the handler reports it and 0 is returned.
        Dim val_min As Short = Left(Trim(value), InStr(Trim(value), ":") - 1)
        Dim val_sec As Short = Mid(Trim(value), InStr(Trim(value), ":") + 1)
        ConvTimeToSec = (val_min * 60) + val_sec
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ConvTimeToSec", Err)
        Resume ExitFunction
    End Function
    Private Function ReplaceStr(ByVal InString As String, ByVal findThis As String, ByVal replaceWith As String) As String
        On Error GoTo ErrorHandler
        Dim OldLen As Integer
        Dim NewLen As Integer
        Dim Start As Integer
        If InStr(replaceWith, findThis) > 0 Then '// replacement contains the search string: would loop endlessly
            ReplaceStr = InString
            Exit Function
        End If
        OldLen = Len(findThis)
        Do
            Start = InStr(InString, findThis)
            If Start = 0 Then Exit Do
            ' Each pass rebuilds the string around the first match and searches again from the
            ' start. "Song - Winamp" with " - Winamp" and "" becomes "Song".
            InString = Left(InString, Start - 1) & _
                replaceWith & _
                Mid(InString, Start + OldLen, Len(InString))
        Loop
        ReplaceStr = InString
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ReplaceStr", Err)
        Resume ExitFunction
    End Function
    Private Function ClearAsciiStr(ByVal StrToClear As String, Optional ByVal ReplaceWithStr As String = " ") As String
        On Error GoTo ErrorHandler
        Dim StrCount As Integer
        Dim StrAsc As Short
        ' DEL is replaced through ReplaceStr, which inserts the whole ReplaceWithStr and can
        ' change the length. The loop below runs over the new length.
        If Not InStr(StrToClear, Chr(127)) = 0 Then
            StrToClear = ReplaceStr(StrToClear, Chr(127), ReplaceWithStr) '// Chr(127) = DEL
        End If
        '// replace all control characters (Chr() < 32)
        For StrCount = 1 To Len(StrToClear)
            StrAsc = Asc(Mid(StrToClear, StrCount, 1))
            ' The Mid statement overwrites exactly one character with the first character of
            ' ReplaceWithStr, so the length stays the same. An empty ReplaceWithStr leaves the
            ' control character in place.
            If StrAsc < 32 Then Mid(StrToClear, StrCount, 1) = ReplaceWithStr
        Next
        ClearAsciiStr = StrToClear
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ClearAsciiStr", Err)
        Resume ExitFunction
    End Function
    Private Function SaveTextToFile(ByRef FName As String, ByRef txt As String, Optional ByVal Append As Boolean = False)
        On Error GoTo ErrorHandler
        Dim Ftemp As Short
        ' Output mode replaces the file and Append adds to it. PrintLine ends the text with a line
        ' break.
        Ftemp = FreeFile()
        If Append Then
            FileOpen(Ftemp, FName, OpenMode.Append)
        Else
            FileOpen(Ftemp, FName, OpenMode.Output)
        End If
        PrintLine(Ftemp, txt)
        FileClose(Ftemp)
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "SaveTextToFile", Err)
        Resume ExitFunction
    End Function
    Private Function GetTextFromFile(ByRef FName As String) As String
        On Error GoTo ErrorHandler
        Dim Ftemp As Short
        Dim fileText As String
        Dim _filelen As Integer
        Ftemp = FreeFile()
        If hn_FileExists(FName) Then
            _filelen = FileLen(FName)
            FileOpen(Ftemp, FName, OpenMode.Input)
            fileText = InputString(Ftemp, _filelen)
            FileClose(Ftemp)
        Else
            fileText = ""
        End If
        GetTextFromFile = fileText
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "GetTextFromFile", Err)
        Resume ExitFunction
    End Function
    Private Function in_array(ByVal s As String, ByRef strArray As Object) As Boolean
        On Error GoTo ErrorHandler
        '// search the array for the passed parameter
        in_array = False
        Dim tempObj As Object
        ' Stops at the first match. An empty array returns False.
        For Each tempObj In strArray
            If tempObj = s Then
                in_array = True
                Exit For
            End If
        Next
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "in_array", Err)
        Resume ExitFunction
    End Function
    Private Function hn_FileExists(ByVal FullpathFilename As String, Optional ByRef DirAttr As Integer = 1) As Boolean
        'returns True: if the file can be opened
        On Error GoTo ErrorHandler
        ' A blank or whitespace-only name returns False without calling CreateFile.
        If Trim(FullpathFilename) = "" Then Exit Function

        Dim lFh As Integer = CreateFile(FullpathFilename, GENERIC_READ, 0, 0, OPEN_EXISTING, 0, 0)
        ' A failed open returns INVALID_HANDLE_VALUE (-1), not 0.
        If lFh <> -1 Then
            hn_FileExists = True
            Call CloseHandle(lFh)
        End If
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_FileExists", Err)
        Resume ExitFunction
    End Function
    Private Function hn_KillFile(ByVal FullpathFilename As String) As Boolean
        On Error GoTo ErrorHandler
        If hn_FileExists(FullpathFilename) Then
            ' Attributes are cleared first because Kill fails on a read-only file.
            SetAttr(FullpathFilename, FileAttribute.Normal)
            Kill(FullpathFilename)
        End If
        If Not hn_FileExists(FullpathFilename) Then hn_KillFile = True
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_KillFile", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Removes ".." segments together with their parent folders, e.g. "C:\a\b\..\c\file.txt" gives
    ''' "C:\a\c\file.txt". Returns "" when the first segment is "..", when twice the number of ".."
    ''' exceeds the highest segment index, or when the walk steps above the drive.
    ''' </summary>
    Private Function hn_CalculateUplinks(ByVal PathStr As String) As String
        On Error GoTo ErrorHandler
        Dim RunEnded As Boolean
        Dim ArrTemp As String
        Dim NewPath As String
        Dim CurrElem As Short
        Dim ArrUbound As Short
        Dim UplinkCount As Short
        Dim UplinkRun As Short
        With hn_FileStrObject(PathStr)
            Dim PathParts() As String = Split(.PathNoDrive, "\")
            ' PathNoDrive always ends with "\", so the last element of the split is empty. That
            ' empty element produces the "\" between the folder and FBasename.
            For CurrElem = LBound(PathParts) To UBound(PathParts)
                If PathParts(CurrElem) = ".." Then UplinkCount = UplinkCount + 1
            Next
            ArrUbound = UBound(PathParts)
            If UplinkCount > 0 Then
                If PathParts(0) = ".." Then GoTo BadExit
                If (UplinkCount * 2) > ArrUbound Then GoTo BadExit
                CurrElem = ArrUbound
                ' Walks from the last segment to the first. A run of n ".." skips itself and the n
                ' segments before it, and each kept segment is prepended to the result.
                Do Until CurrElem = -1
                    If CurrElem < 0 Then
                        For ArrUbound = CurrElem To -2
                            ArrTemp = ArrTemp & "\.."
                        Next
                        GoTo BadExit
                    End If
                    UplinkRun = 0
                    RunEnded = False
                    Do
                        If PathParts(CurrElem - UplinkRun) = ".." Then
                            UplinkRun = UplinkRun + 1
                        Else
                            RunEnded = True
                        End If
                    Loop Until RunEnded = True
                    CurrElem = CurrElem - (2 * UplinkRun)
                    If CurrElem > -1 Then
                        If PathParts(CurrElem) = ".." Then
                            'do nothing..
                        Else
                            NewPath = "\" & PathParts(CurrElem) & NewPath
                            CurrElem = CurrElem - 1
                        End If
                    End If
                Loop
            Else
                ' Without "..", PathNoDrive is used as it is. A lone "\" (a file in the drive
                ' root) is not doubled, so "C:\file.txt" stays "C:\file.txt".
                If Len(.PathNoDrive) > 1 Then
                    NewPath = "\" & .PathNoDrive
                Else
                    NewPath = .PathNoDrive
                End If
            End If
            hn_CalculateUplinks = .Drive & NewPath & .FBasename
        End With
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_CalculateUplinks", Err)
        Resume ExitFunction

BadExit:
        hn_CalculateUplinks = ""
        Exit Function
    End Function
    ''' <summary>
    ''' Example: "C:\x" and "\y" give "C:\x\y\".
    ''' </summary>
    Private Function hn_BuildFolderStr(ByVal Mainfolder As String, Optional ByVal Subfolder As String = "", Optional ByRef ReCalculateUplinks As Boolean = True) As String
        On Error GoTo ErrorHandler
        ' The trailing "\" makes hn_FileStrObject treat the whole string as a folder, even when a
        ' folder name contains a dot.
        If Not Right(Mainfolder, 1) = "\" Then Mainfolder = Mainfolder & "\"
        If Not Subfolder = "" Then
            If Not Right(Subfolder, 1) = "\" Then Subfolder = Subfolder & "\" 'buildup to correct full pathstring
            If Left(Subfolder, 1) = "\" Then Subfolder = Mid(Subfolder, 2, Len(Subfolder) - 1) 'removing first "\" (would be confusing in the process..)
        End If
        hn_BuildFolderStr = Mainfolder & Subfolder
        ' With ReCalculateUplinks, ".." segments are resolved, and a path that cannot be resolved
        ' comes back as "".
        If ReCalculateUplinks Then hn_BuildFolderStr = hn_CalculateUplinks(hn_BuildFolderStr)
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_BuildFolderStr", Err)
        Resume ExitFunction
    End Function
    Private Function hn_SplitPathStr(ByVal TheLongDirName As String) As PathStrObj
        '// Trenne den Pfad in seine Bestandteile auf: Typ | Laufwerksname | Pfad
        On Error GoTo ErrorHandler
        Dim tempDt As DT
        Dim tempDN As String
        Dim tempPath As String
        ' The net effect strips one trailing "\" if present and otherwise leaves the string
        ' unchanged.
        If Not Right(TheLongDirName, 1) = "\" Then TheLongDirName = TheLongDirName & "\"
        TheLongDirName = Left(TheLongDirName, Len(TheLongDirName) - 1)
        ' Drive paths: "C:\Prog" gives DName "C:" and PathNoDrive "Prog".
        If Mid(TheLongDirName, 2, 1) = ":" Then
            tempDN = Left(TheLongDirName, 2)
            If Len(TheLongDirName) > 3 Then
                tempPath = Mid(TheLongDirName, 4, Len(TheLongDirName) - 3)
            Else
                tempPath = ""
            End If
            tempDt = DT.Local
        ElseIf Mid(TheLongDirName, 1, 2) = "\\" Then
            If InStr(3, TheLongDirName, "\") Then
                tempDN = Left(TheLongDirName, InStr(3, TheLongDirName, "\") - 1)
                tempPath = Mid(TheLongDirName, Len(tempDN) + 2, Len(TheLongDirName) - Len(tempDN) - 1)
            Else
                tempDN = Left(TheLongDirName, Len(TheLongDirName) - 2)
                tempPath = ""
            End If
            tempDt = DT.UNC
        ElseIf Left(TheLongDirName, 1) = "\" And Not (Left(TheLongDirName, 2) = "\") Then
            'Korrektur: falls das Directory mit "\" anfängt....
            tempDN = Left(CurDir, 2)
            ' A rooted path without a drive takes the drive of CurDir. "\x\y" with a current
            ' folder on D: gives DName "D:" and PathNoDrive "x\y".
            tempPath = Mid(Left(CurDir, 2) & TheLongDirName, 4, Len(TheLongDirName) - 1)
            TheLongDirName = tempDN & "\" & tempPath
            tempDt = DT.Local
        Else
            ' Relative paths and anything else return an empty structure. DName is then "", and
            ' hn_FileStrObject reports ValidPathStr False.
            Exit Function
        End If
        hn_SplitPathStr.DType = tempDt
        hn_SplitPathStr.DName = tempDN
        hn_SplitPathStr.PathNoDrive = tempPath
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_SplitPathStr", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Example: "C:\Prog\winamp.exe" gives PathWithDrive "C:\Prog\", Drive "C:", PathNoDrive
    ''' "Prog\", FName "winamp", FType "exe" and FBasename "winamp.exe".
    ''' </summary>
    Private Function hn_FileStrObject(ByVal FName As String) As FileStrObj
        On Error GoTo ErrorHandler
        Dim Tempdirstr As String
        Dim tempFilenameOrig As String
        Dim tempFilename As String
        Dim tempExt As String
        Dim tempPathObj As PathStrObj
        ' A trailing "\" or no dot at all means the whole string is taken as a folder, and FName,
        ' FType and FBasename stay empty.
        If Right(FName, 1) = "\" Or InStrRev(FName, ".") = 0 Then
            'keine Endung oder fehlende Endung oder kein Filename
            tempFilename = ""
            tempExt = ""
            Tempdirstr = FName
        Else
            If InStrRev(FName, ".") Then 'Endung vorhanden…
                tempFilenameOrig = Left(FName, InStrRev(FName, ".") - 1)
                tempExt = Right(FName, Len(FName) - InStrRev(FName, "."))
            Else
                tempFilenameOrig = FName
                tempExt = ""
            End If
            If InStrRev(tempFilenameOrig, "\") Then
                tempFilename = Right(tempFilenameOrig, Len(tempFilenameOrig) - InStrRev(tempFilenameOrig, "\"))
                Tempdirstr = Left(tempFilenameOrig, Len(tempFilenameOrig) - Len(tempFilename))
            Else
                tempFilename = tempFilenameOrig
                Tempdirstr = ""
            End If
        End If
        tempPathObj = hn_SplitPathStr(Tempdirstr)
        With tempPathObj
            If Not .DName = "" Then hn_FileStrObject.ValidPathStr = True
            ' DT.UNC is 1, so CBool gives True only for UNC paths.
            hn_FileStrObject.UNC_Path = CBool(.DType)
            hn_FileStrObject.Drive = .DName
            hn_FileStrObject.PathFull = FName
            hn_FileStrObject.PathWithDrive = Tempdirstr
            ' PathNoDrive always ends with "\" here, even when empty; hn_CalculateUplinks relies
            ' on that.
            If Not Right(.PathNoDrive, 1) = "\" Then .PathNoDrive = .PathNoDrive & "\"
            hn_FileStrObject.PathNoDrive = .PathNoDrive
            If Not tempFilename = "" Then hn_FileStrObject.FBasename = tempFilename
            If Not tempExt = "" Then hn_FileStrObject.FBasename = tempFilename & "." & tempExt
            hn_FileStrObject.FName = tempFilename
            hn_FileStrObject.FType = tempExt '// nur die Endung:   zum Richten eines neuen Filenames mit anderem Ext.
        End With
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "hn_FileStrObject", Err)
        Resume ExitFunction
    End Function
    Private Function Shell_open(ByVal ExeFullPath As String, Optional ByRef SetWindowStyle As ShellWindowStyle = ShellWindowStyle.vbNormalFocus) As Boolean
        '// Valid Return Values: >32. The following list identifies the conditions under which the function fails. Failing values are less than or equal to 32. 
        'ERROR_FILE_NOT_FOUND 2    The specified file was not found.
        'ERROR_PATH_NOT_FOUND    3    The specified path was not found.
        'ERROR_BAD_FORMAT    11    The .EXE file is invalid (non-Microsoft Win32 .EXE or error in .EXE image).
        'SE_ERR_ACCESSDENIED 5    The operating system denied access to the specified file.
        'SE_ERR_ASSOCINCOMPLETE 27    The file name association is incomplete or invalid.
        'SE_ERR_DDEBUSY 30    The Dynamic Data Exchange (DDE) transaction could not be completed because other DDE transactions were being processed.
        'SE_ERR_DDEFAIL 29    The DDE transaction failed.
        'SE_ERR_DDETIMEOUT 28    The DDE transaction could not be completed because the request timed out.
        'SE_ERR_DLLNOTFOUND 32    The specified dynamic-link library (DLL) was not found.
        'SE_ERR_FNF 2    The specified file was not found.
        'SE_ERR_NOASSOC 31    There is no application associated with the given file name extension. This error will also be returned if you attempt to print a file that is not printable.
        'SE_ERR_OOM  8    There was not enough memory to complete the operation.
        'SE_ERR_PNF 3    The specified path was not found.
        'SE_ERR_SHARE 26    A sharing violation occurred. 
        On Error GoTo ErrorHandler
        If Not hn_FileExists(ExeFullPath) Then Exit Function
        Shell_open = ShellExecute(0, "open", ExeFullPath, "", "", 1) <> 0
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "Shell_open", Err)
        Resume ExitFunction
    End Function
    Private Function ShellAndWait(ByVal ExeFullPath As String, Optional ByRef TimeOutValue As Integer = 0, Optional ByRef SetWindowStyle As ShellWindowStyle = ShellWindowStyle.vbNormalFocus) As Boolean
        ' Starts an .exe file and waits until the program exits, then returns.
        ' Set TimeOutValue to 0 to wait without a time limit.
        Dim TempTimer As Integer ' Temporary variable for setting Exit Time
        Dim lProcessSTTimer As Integer ' Variable to set the Starttime
        Dim lProcessExitCode As Integer ' Variable to store the exit code of the .exe file
        Dim lProcessHandle As Integer ' Variable to store the file handle
        Dim lProcessID As Integer ' Handle the process ID shell gives us
        Dim ProcessNameString As String ' String used to hold the name of the shell program
        Dim FullDaySwitchQ As Boolean ' Flag to handle if we go past midnight

        On Error GoTo ErrorHandler
        If Not hn_FileExists(ExeFullPath) Then Exit Function
        ' Timer counts seconds since midnight, so the deadline can wrap. Started at 86000 with a
        ' 1000 s timeout, the deadline becomes 600, and FullDaySwitchQ makes the loop wait for the
        ' clock to pass midnight first.
        lProcessSTTimer = DateAndTime.Timer 'Returns the number of seconds that have elapsed since midnight
        ProcessNameString = ExeFullPath

        If TimeOutValue > 0 Then
            If (lProcessSTTimer + TimeOutValue) < 86400 Then 'If more than seconds in a day then at midnight wrap around
                TempTimer = lProcessSTTimer + TimeOutValue
            Else
                TempTimer = (lProcessSTTimer - 86400) + TimeOutValue 'overflow to new day
                FullDaySwitchQ = True
            End If
        End If
        ' Shell returns the process ID, which OpenProcess needs to read the exit code.
        lProcessID = Shell(ProcessNameString, CShort(SetWindowStyle), False, -1) ' Start “shelling” the program
        lProcessHandle = OpenProcess(PROCESS_QUERY_INFORMATION, False, lProcessID) ' Get the handle for this shell process
        ' The loop ends when the exit code is no longer STATUS_PENDING or the deadline passes.
        ' True is returned in both cases. DoEvents lets the caller's UI events run during the
        ' wait, and those may call back into this class.
        Do ' loop until the exit code is no longer STILL_ACTIVE (259) or we have to stop for other reasons
            Call GetExitCodeProcess(lProcessHandle, lProcessExitCode) ' Get the exit code of the shell program
            Call System.Windows.Forms.Application.DoEvents() ' Let the system give the shell program time to finish
            If TimeOutValue And Microsoft.VisualBasic.DateAndTime.Timer > TempTimer Then
                If FullDaySwitchQ Then
                    'tempTimer is e.g. 2000, while timer value wraps around to lower value at midnight
                    If Microsoft.VisualBasic.DateAndTime.Timer < lProcessSTTimer Then 'If less then exit the loop
                        Exit Do
                    Else 'keep waiting for midnight
                    End If
                Else 'normal turn: if timer value > tempTimer then exit
                    Exit Do
                End If
            End If
        Loop While lProcessExitCode = STATUS_PENDING
        Call CloseHandle(lProcessHandle)
        ShellAndWait = True

ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ShellAndWait", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Shell returns a process ID, not a window handle. The loop walks the top-level windows and
    ''' returns the first parentless one owned by that process. Shell does not wait for the program,
    ''' so if its window does not exist yet the result is 0.
    ''' </summary>
    Private Function Shell2hWnd(ByVal sFilename As String, Optional ByVal mode As AppWinStyle = AppWinStyle.Hide) As Integer
        ' Funktionsweise: Wie das normale "Shell", jedoch wird gleich das Windows-Handle zurückgegeben.
        Dim ShellProcessID As Integer
        Dim WindowProcessID As Integer
        Dim buf As String
        Dim hWnd As Integer
        Dim WinText As String
        On Error GoTo ErrorHandler
        If Not hn_FileExists(sFilename) Then Exit Function

        ShellProcessID = Shell(sFilename, mode, False, -1)  ' Programm starten
        If ShellProcessID = 0 Then Exit Function
        WinText = vbNullString
        buf = vbNullString

        hWnd = FindWindow(WinText, buf) 'Handle des ersten Fensters holen
        Do Until hWnd = 0
            If GetParent(hWnd) = 0 Then      'nur Hauptfenster
                GetWindowThreadProcessId(hWnd, WindowProcessID)
                If WindowProcessID = ShellProcessID Then    'gehört das Fenster zum gestarteten Prozeß?
                    Shell2hWnd = hWnd
                    Exit Do
                End If
            End If
            hWnd = GetWindow(hWnd, GW_HWNDNEXT)
        Loop
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "Shell2hWnd", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Finds the first process whose exe name contains sFilename, ignoring case. Depending on
    ''' Rueckgabe it returns that process's ID, its parent's ID or its main window, and 0 when
    ''' nothing matches. A partial name such as "amp.exe" also matches "winamp.exe".
    ''' </summary>
    Private Function IsEXERunning(ByVal sFilename As String, Optional ByVal Rueckgabe As ReturnIDSelect = ReturnIDSelect.FensterHandle) As Integer
        Dim Handle As Integer
        Dim wFound As Boolean
        Dim uProcess As PROCESSENTRY32
        Dim WindowProcessID As Integer
        Dim buf As String
        Dim hWnd As Integer
        Dim ReturnValue As Integer
        Dim WinText As String
        On Error GoTo ErrorHandler
        Handle = CreateToolhelpSnapshot(TH32CS_SNAPPROCESS, 0) ' Get the handle to the snapshot
        ' of the system’s processes.
        If Not Handle = 0 Then
            With uProcess
                ' dwSize must be set before Process32First, which fails otherwise.
                .dwSize = Len(uProcess)
                wFound = ProcessFirst(Handle, uProcess) ' Get the first process.
                Do While wFound
                    If InStr(LCase(.szexeFile), LCase(sFilename)) > 0 Then
                        Select Case Rueckgabe
                            Case ReturnIDSelect.ProcessId
                                ReturnValue = .th32ProcessID
                                GoTo CloseSnapshot
                            Case ReturnIDSelect.ParentProcessID
                                ReturnValue = .th32ParentProcessID
                                GoTo CloseSnapshot
                            Case ReturnIDSelect.FensterHandle
                                'find the main window handle of the process
                                WinText = vbNullString
                                buf = vbNullString

                                hWnd = FindWindow(WinText, buf) 'Handle des ersten Fensters holen
                                Do Until hWnd = 0
                                    If GetParent(hWnd) = 0 Then  'nur Hauptfenster
                                        GetWindowThreadProcessId(hWnd, WindowProcessID)
                                        If WindowProcessID = .th32ProcessID Then    'gehört das Fenster zum gesuchten Prozeß?
                                            ReturnValue = hWnd
                                            GoTo CloseSnapshot
                                        End If
                                    End If
                                    hWnd = GetWindow(hWnd, GW_HWNDNEXT)
                                Loop
                                ' Only the first matching process is searched for a window. If it
                                ' has none, 0 is returned without trying later matches.
                                GoTo CloseSnapshot
                            Case Else
                                GoTo CloseSnapshot
                        End Select
                    End If
                    wFound = ProcessNext(Handle, uProcess) ' Get the next process.
                Loop
CloseSnapshot:
                Call CloseHandle(Handle) ' Close the handle .
            End With
        End If

ExitFunction:
        IsEXERunning = ReturnValue

        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "IsEXERunning", Err)
        Resume ExitFunction
    End Function
    Private Function GetWindowTaskID(ByRef hwnd As Integer) As Integer
        On Error GoTo ErrorHandler
        Dim tId As Integer
        ' The API's return value is the thread ID. The process ID arrives in tId, and that is what
        ' is returned.
        GetWindowThreadProcessId(hwnd, tId)
        GetWindowTaskID = tId
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "GetWindowTaskID", Err)
        Resume ExitFunction
    End Function
    Private Function GetWindowTitle(ByRef hwnd As Integer) As String
        'returns the window title
        On Error GoTo ErrorHandler
        Dim l As Integer
        ' One extra character is allowed for the terminating null. Left then drops that last slot,
        ' so a title of length 10 comes back with 10 characters.
        l = GetWindowTextLength(hwnd) + 1
        Dim s As String : s = Space(l)
        l = GetWindowText(hwnd, s, l)
        GetWindowTitle = Left(s, Len(s) - 1)
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "GetWindowTitle", Err)
        Resume ExitFunction
    End Function
    Private Function GetWinHandleByName(ByRef WinName As String) As Integer
        On Error GoTo ErrorHandler
        GetWinHandleByName = FindWindow(CStr(0), WinName)
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "GetWinHandleByName", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Gives the terminated process exit code 1. Returns TerminateProcess's result: nonzero on
    ''' success and 0 on failure.
    ''' </summary>
    Private Function KillProcess(ByRef lTaskID As Integer) As Integer
        On Error GoTo ErrorHandler
        Dim lReturn As Integer
        Dim lphDLL As Integer
        lphDLL = OpenProcess(PROCESS_TERMINATE, 0, lTaskID)
        lReturn = TerminateProcess(lphDLL, 1)
        CloseHandle(lphDLL)
        KillProcess = lReturn
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "KillProcess", Err)
        Resume ExitFunction
    End Function
    ''' <summary>
    ''' Fills tLastWrite and the optional creation and access times as local time, to whole seconds
    ''' only. Returns True only when GetFileTime succeeded. Callers comparing times see two writes
    ''' in the same second as equal.
    ''' </summary>
    Public Function ReadFileTime(ByVal lpFilename As String, ByRef tLastWrite As Date, Optional ByRef tCreation As Date = Nothing, Optional ByRef tLastAccess As Date = Nothing) As Boolean
        On Error GoTo ErrorHandler
        Dim tFTCreation As FileTime
        Dim tFTLastAccess As FileTime
        Dim tFTLastWrite As FileTime
        Dim tFTLocal As FileTime
        Dim tST As SYSTEMTIME
        Dim Success As Boolean
        Dim lFh As Integer = CreateFile(lpFilename, GENERIC_READ, 0, 0, OPEN_EXISTING, 0, 0)
        If lFh Then
            Dim lRet As Integer = GetFileTime(lFh, tFTCreation, tFTLastAccess, tFTLastWrite)
            If lRet Then
                ' The same tFTLocal and tST are reused for all three times, so each convert, split
                ' and assign sequence must stay together per value.
                FileTimeToLocalFileTime(tFTCreation, tFTLocal)
                FileTimeToSystemTime(tFTLocal, tST)
                tCreation = DateSerial(tST.wYear, tST.wMonth, tST.wDay) & " " & tST.wHour & ":" & tST.wMinute & ":" & tST.wSecond
                FileTimeToLocalFileTime(tFTLastAccess, tFTLocal)
                FileTimeToSystemTime(tFTLocal, tST)
                tLastAccess = DateSerial(tST.wYear, tST.wMonth, tST.wDay) & " " & tST.wHour & ":" & tST.wMinute & ":" & tST.wSecond
                FileTimeToLocalFileTime(tFTLastWrite, tFTLocal)
                FileTimeToSystemTime(tFTLocal, tST)
                tLastWrite = DateSerial(tST.wYear, tST.wMonth, tST.wDay) & " " & tST.wHour & ":" & tST.wMinute & ":" & tST.wSecond
                Success = True
            End If
            Call CloseHandle(lFh)
        End If
        ReadFileTime = Success
ExitFunction:
        Exit Function
ErrorHandler:
        modPublicDeclares.RaiseError(MyUnhandledError, "ReadFileTime", Err)
        Resume ExitFunction
    End Function
End Class
