Option Strict Off
Option Explicit On

Imports System.Net
Imports System
Imports System.Threading
Imports System.Net.Sockets
Imports System.Text
''' <summary>
''' A window that listens for text commands over UDP, carries them out on the lighting objects held
''' by PRINOREN, and sends replies by UDP to the port each client registered.
''' </summary>
Public Class JS_Network

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' This is read only when the listener starts, so a port typed into UPD1Port takes effect on
    ''' the next start.
    ''' </summary>
    Dim UDP1Portnumber As Integer = 11000
    Public UdpClient_Listener As UdpClient
    Public RemoteClientIp As New IPEndPoint(IPAddress.Any, 0)
    Public UdpClient_Listener_Thread As Thread
    ''' <summary>
    ''' Maps a client IP string to the port it asked replies to go to. It is filled by SERVER.PING
    ''' and read by every SEND_ method.
    ''' </summary>
    Public clientIPports As New Hashtable
    ''' <summary>
    ''' Removing before adding lets a repeated ping from the same IP replace its port.
    ''' Hashtable.Remove does nothing when the key is absent. The lock guards against listener
    ''' threads registering at the same time.
    ''' </summary>
    Public Function clientIPportsADD(ByVal remoteip As String, ByVal port As Integer)
        Try
            SyncLock clientIPports
                clientIPports.Remove(remoteip)
                clientIPports.Add(remoteip, port)
            End SyncLock
        Catch excpt As Exception
            Log_Error(excpt.Message, "Network_Module", "clientIPportsADD", False)
        End Try
    End Function

    Sub Start_UdpListener()
        Try
            ' Binding fails if the port is already taken, for example after Button1 is pressed
            ' twice. The exception message is then appended to TextBox1 and no thread starts.
            UdpClient_Listener = New UdpClient(UDP1Portnumber)
            UdpClient_Listener_Thread = New Thread(AddressOf UdpListener)
            UdpClient_Listener_Thread.Start()
            Me.TextBox1.Text = "UDP Listen started " & UDP1Portnumber
            Me.Button1.ForeColor = Color.Gray
        Catch excpt As Exception
            TextBox1.Text = TextBox1.Text & vbCrLf & excpt.Message
        End Try
    End Sub

    Sub Stop_UdpListener()
        Try
            ' Only the thread held in this field is aborted, which is the one most recently
            ' started by UdpListener_Run.
            UdpClient_Listener_Thread.Abort()
            UdpClient_Listener.Close()
        Catch excp As Exception
            Console.WriteLine(excp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each listener thread handles exactly one datagram. It blocks in Receive, starts the next
    ''' listener thread at once, and then handles its own data, so a slow command does not delay the
    ''' next receive.
    ''' </summary>
    Sub UdpListener()
        Try
            ' Each thread keeps its own sender, as the next listener thread receives meanwhile.
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            Dim ListnerResponseBytes As Byte() = UdpClient_Listener.Receive(sender)
            UdpListener_Run()
            ' The text box is set on the window's own thread.
            Me.BeginInvoke(New MethodInvoker(Sub() Me.TextBox1.Text = Encoding.ASCII.GetChars(ListnerResponseBytes) & """"))
            ' Any exception thrown while a command runs, such as a missing field or a bad number,
            ' propagates here and is logged by the Catch below.
            JS_Parse_NetRequest(sender.Address.ToString, Encoding.ASCII.GetChars(ListnerResponseBytes))

        Catch excpt As Exception
            Log_Error(excpt.Message, "Network_Module", "UdpListener", False)
        End Try
    End Sub

    ''' <summary>
    ''' Setting a name on a thread that has already started is allowed, because it has not been
    ''' named yet.
    ''' </summary>
    Sub UdpListener_Run()
        UdpClient_Listener_Thread = New Thread(AddressOf UdpListener)
        UdpClient_Listener_Thread.Start()
        If UdpClient_Listener_Thread.Name = Nothing Then
            UdpClient_Listener_Thread.Name = "JS_UDP_List"
        End If
    End Sub

    ''' <summary>
    ''' Requests look like alias$fields followed by a carriage return, with fields separated by "@".
    ''' For "SERVER.PING$1.2@11005" plus CR, udpalias is "SERVER.PING" and udpdata2 is "1.2@11005".
    ''' </summary>
    Sub JS_Parse_NetRequest(ByVal remoteip As String, ByVal data As String)
        Dim udpalias As String
        Dim udpdata As String
        Dim udpdata2 As String
        Try
            udpalias = data.Substring(0, data.IndexOf("$"))
            ' Without a CR, IndexOf gives -1, so udpdata is empty and the next Substring throws.
            ' The empty Catch then leaves udpdata2 as Nothing.
            udpdata = data.Substring(0, data.IndexOf(ChrW(13)) + 1)
            udpdata2 = udpdata.Substring(udpalias.Length + 1)
            udpdata2 = udpdata2.TrimEnd(ChrW(13))

        Catch

        End Try

        ' If parsing failed before udpalias was set, it stays Nothing, which compares equal to ""
        ' and matches no case.
        Select Case udpalias
            Case "SERVER.PING"
                ' The client sends version@port. Without a port, replies go to 11001.
                If udpdata2.Split("@").Length = 2 Then
                    clientIPportsADD(remoteip, CInt(udpdata2.Split("@")(1)))
                Else : clientIPportsADD(remoteip, 11001)
                End If
                ' The acknowledgement is always sent. A version mismatch adds a second message on
                ' top of it.
                SEND_server_PING_ACK(remoteip, PRINOREN.MY_Lights.Version)
                If udpdata2.Split("@")(0) <> PRINOREN.MY_Lights.Version Then SEND_server_ACK_vermismatch(remoteip, PRINOREN.MY_Lights.Version)

            Case "cue_mem"
                ' The number is accepted only if the whole name has no path separators or other
                ' invalid file name characters.
                If IsPlainFileName("cue_mem" & udpdata2 & ".txt") Then
                    LOAD_SCENE_CUE_FILE(1, "cue_mem", udpdata2, True, ".txt")
                End If
            Case "dmxsoftlevel"
                PRINOREN.Setlevel_ChannelSoft(udpdata2.Split("@")(0), udpdata2.Split("@")(1), udpdata2.Split("@")(2))
            Case "blackoutON"

                PRINOREN.BLACKOUT_SET(True)
            Case "blackoutOFF"

                PRINOREN.BLACKOUT_SET(False)
            Case "blackoutTOGGLE"
                ' Toggling reads the current state from DMX_BLACKOUT(1) and sets the opposite.
                PRINOREN.BLACKOUT_SET(Not PRINOREN.DMX_BLACKOUT(1))
            ' Field 0 is not used here. Fields 1 and 2 choose what goes into the selective cue,
            ' and field 3 is the cue number in the file name.
            Case "Record_selective"
                Dim ENTIRECUE As Byte() = PRINOREN.TEMP_get_Scene_Array(1)
                JS_SettingsFile.fill_CUE_from_app(ENTIRECUE)
                Dim CUEtowrite As String = JS_SettingsFile.Create_CUE_file_string_selective(udpdata2.Split("@")(1), udpdata2.Split("@")(2))
                Dim CUEfilename As String = "cue_mem" & udpdata2.Split("@")(3) & ".txt"
                If IsPlainFileName(CUEfilename) Then
                    SAVE_SCENE_CUE_FILE_Direct(CUEtowrite, CUEfilename)
                End If

            Case "dmxsoftmulti1"
                'This sets one channel of each light in a GROUP
                For i As Integer = 0 To Integer.Parse(udpdata2.Split("@")(1)) - 1
                    ' The fields are: 0 is passed straight through, 1 is the count, 2 is the
                    ' 1-based light numbers separated by "|", 3 is the channel offset and 4 is the
                    ' level. For "5@2@3|7@1@255", the target channels are the DMX_Start of
                    ' lights(2) plus 1, then the DMX_Start of lights(6) plus 1.
                    PRINOREN.Setlevel_ChannelDMX(udpdata2.Split("@")(0), Integer.Parse(PRINOREN.MY_Lights.lights(udpdata2.Split("@")(2).Split("|")(i) - 1).DMX_Start) + Integer.Parse(udpdata2.Split("@")(3)), udpdata2.Split("@")(4))
                Next
            Case "GET_Lights"   ' SEND Light Array To remote Client
                If udpdata2.Split("@")(0) = PRINOREN.MY_Lights.Version Then
                    SEND_Lights_object(remoteip, PRINOREN.MY_Lights.Version)
                Else : SEND_server_ACK_vermismatch(remoteip, PRINOREN.MY_Lights.Version)
                End If

            Case "GET_Captions"   ' SEND Caption Array To remote Client
                If udpdata2.Split("@")(0) = PRINOREN.MY_Lights.Version Then
                    SEND_LightCaptions_object(remoteip, PRINOREN.MY_Lights.Version)
                Else : SEND_server_ACK_vermismatch(remoteip, PRINOREN.MY_Lights.Version)
                End If
            Case "GET_DMX_Values"
                SEND_DMXOutValues(remoteip)

            Case "Check_HotCueExist"
                ' The range is inclusive. For "1@3", three replies are sent, for cue_mem1.txt,
                ' cue_mem2.txt and cue_mem3.txt.
                For i As Int16 = Int16.Parse(udpdata2.Split("@")(0)) To Int16.Parse(udpdata2.Split("@")(1))
                    SEND_file_exists_response(remoteip, "cue_mem" & i & ".txt", CStr(i), Check_file_exists_JS("cue_mem" & i & ".txt"))
                Next


        End Select

    End Sub

    ''' <summary>
    ''' Nothing, an empty string, and any character from GetInvalidFileNameChars, which includes
    ''' directory separators, give False.
    ''' </summary>
    Private Function IsPlainFileName(ByVal name As String) As Boolean
        Return name IsNot Nothing AndAlso name.Length > 0 AndAlso name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) < 0
    End Function

    Private Sub JS_Network_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UPD1Port.Text = UDP1Portnumber
        Start_UdpListener()
    End Sub

    Private Sub UPD1Port_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UPD1Port.TextChanged
        ' Text that does not convert to an integer is skipped, so the previous port number stays.
        On Error Resume Next

        UDP1Portnumber = UPD1Port.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Start_UdpListener()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Stop_UdpListener()
    End Sub

    ' The listener ends with its window, and starts again when the window is opened anew.
    Private Sub JS_Network_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Stop_UdpListener()
    End Sub

    ''' <summary>
    ''' Every SEND_ method follows the same pattern. It looks up the port that SERVER.PING recorded
    ''' for the IP, opens its own short-lived UdpClient separate from the listener socket, sends one
    ''' reply in the name$payload plus CR format, and closes the client even after an error.
    ''' </summary>
    Sub SEND_server_PING_ACK(ByVal remoteip As String, ByVal Version As String)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer
        Try
            clientport = clientIPports.Item(remoteip)
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)
            UDP1SendData = System.Text.Encoding.ASCII.GetBytes("SERVER.PING.ACK" & "$" & Version & ChrW(13))
            UDPclient.Send(UDP1SendData, UDP1SendData.Length)

        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()
    End Sub

    Sub SEND_Lights_object(ByVal remoteip As String, ByVal Version As String)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer
        Try
            clientport = clientIPports.Item(remoteip)
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)
            ' The whole serialized lights object goes into one datagram with "@" between the
            ' version and the XML.
            UDP1SendData = System.Text.Encoding.ASCII.GetBytes("Lights" & "$" & Version & "@" & PRINOREN.MY_Lights.SerializeToXmlString(PRINOREN.MY_Lights) & ChrW(13))
            UDPclient.Send(UDP1SendData, UDP1SendData.Length)

        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()

    End Sub

    Sub SEND_LightCaptions_object(ByVal remoteip As String, ByVal Version As String)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer
        Try
            clientport = clientIPports.Item(remoteip)
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)
            ' FillCaps runs first so the serialized captions are refreshed before sending.
            PRINOREN.MY_Captions.FillCaps()
            UDP1SendData = System.Text.Encoding.ASCII.GetBytes("Captions" & "$" & Version & "@" & PRINOREN.MY_Captions.SerializeToXmlString(PRINOREN.MY_Captions) & ChrW(13))
            UDPclient.Send(UDP1SendData, UDP1SendData.Length)

        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()

    End Sub

    Sub SEND_server_ACK_vermismatch(ByVal remoteip As String, ByVal Version As String)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer

        Try
            clientport = clientIPports.Item(remoteip)
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)
            UDP1SendData = System.Text.Encoding.ASCII.GetBytes("VersionMissmatch" & "$" & Version & ChrW(13))
            UDPclient.Send(UDP1SendData, UDP1SendData.Length)

        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()
    End Sub

    Sub SEND_DMXOutValues(ByVal remoteip As String)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer

        Try
            clientport = clientIPports.Item(remoteip) 'find port for IP in Ports list
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)

            ' The buffer holds 530 bytes: a fixed 18-byte header in indexes 0 to 17, then 512
            ' levels in indexes 18 to 529.
            Dim Data(529) As Byte
            Data(0) = 65
            Data(1) = 114
            Data(2) = 116
            Data(3) = 45
            Data(4) = 78
            Data(5) = 101
            Data(6) = 116
            Data(7) = 0
            Data(8) = 0
            Data(9) = 80
            Data(10) = 0
            Data(11) = 14
            Data(12) = 0
            Data(13) = 0
            Data(14) = 0
            Data(15) = 0
            Data(16) = 2
            Data(17) = 0
            For i As Integer = 18 To 529
                ' Index 18 takes DMX_Output_Levels(1) and index 529 takes DMX_Output_Levels(512),
                ' so element 0 of the level array is never sent.
                Data(i) = PRINOREN.DMX_Output_Levels(i - 17)
            Next
            UDPclient.Send(Data, Data.Length)


        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()
    End Sub

    ''' <summary>
    ''' The reply carries the flag as text, then parm2 (the cue number from Check_HotCueExist), then
    ''' the file name, all separated by "@".
    ''' </summary>
    Public Sub SEND_file_exists_response(ByVal remoteip As String, ByVal filename As String, ByVal parm2 As String, ByVal flag As Boolean)
        Dim UDPclient As New UdpClient()
        Dim UDP1SendData() As Byte = New Byte() {}
        Dim clientport As Integer
        Try
            clientport = clientIPports.Item(remoteip) 'find port for IP in Ports list
            UDPclient.Connect(IPAddress.Parse(remoteip), clientport)
            UDP1SendData = System.Text.Encoding.ASCII.GetBytes("FileExist" & "$" & CStr(flag) & "@" & parm2 & "@" & filename & ChrW(13))
            UDPclient.Send(UDP1SendData, UDP1SendData.Length)

        Catch excp As Exception
            MsgBox(excp.Message)
        End Try
        UDPclient.Close()

    End Sub


End Class
