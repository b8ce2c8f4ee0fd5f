' Builds Art-Net packets by hand and sends them to UDP port 6454 through one shared UdpClient. One
' packet carries 512 channel levels from PRINOREN to a node address, and the other is a poll
' broadcast. Receiving works as a chain of threads, each taking one datagram and starting its
' successor. Each thread records the senders of matching packets in PRINOREN.ARTNETNODES and stops
' the chain after about 22 datagrams.
Imports System.Net.Sockets
Imports System.Text
Imports System.Net

Module artnet
    Private GLOIP As System.Net.IPAddress
    Private GLOINTPORT As Integer
    Private bytCommand As Byte() = New Byte(-1) {}


    Public UdpClient_ListenerARTNET As System.Net.Sockets.UdpClient
    Public UdpClient_ListenerARTNET_Thread As Threading.Thread
    Private udpClient As New UdpClient

    Public RemoteClientIp As New IPEndPoint(IPAddress.Any, 0)
    Dim ARTPoll_listen_counter As Integer = 0

    Sub SEND_DMX3(ByVal ARTNETNODE_IP As String)
        Try
            GLOIP = System.Net.IPAddress.Parse(ARTNETNODE_IP)
            GLOINTPORT = 6454
            ' Connect on UDP only sets the default destination, so the shared client is re-pointed
            ' at the node on each call.
            udpClient.Connect(GLOIP, GLOINTPORT)

            Dim bytCommand(529) As Byte 'length for artnet packet
            Dim arb As Integer

            'java char arrays are automatically filled up to the declared length with ascii 0
            bytCommand(0) = AscW("A")
            bytCommand(1) = AscW("r")
            bytCommand(2) = AscW("t")
            bytCommand(3) = AscW("-")
            bytCommand(4) = AscW("N")
            bytCommand(5) = AscW("e")
            bytCommand(6) = AscW("t")
            bytCommand(7) = 0
            bytCommand(8) = 0
            bytCommand(9) = AscW("P")
            bytCommand(10) = 0
            bytCommand(11) = 14
            bytCommand(12) = 0 'sequence
            bytCommand(13) = 0 'Physical
            bytCommand(14) = 0 'universe
            bytCommand(15) = 0 'universe
            ' Length high byte first: 2*256+0 = 512, matching data bytes 18 through 529.
            bytCommand(16) = 2
            bytCommand(17) = 0
            ' arb 18 reads level 1 and arb 529 reads level 512, so index 0 of DMX_Output_Levels is
            ' never sent.
            For arb = 18 To 529
                bytCommand(arb) = PRINOREN.DMX_Output_Levels(arb - 17)
            Next
            udpClient.Send(bytCommand, bytCommand.Length)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Sub SEND_artnet_poll()
        Try
            ' The shared client stays aimed at broadcast until SEND_DMX3 reconnects it.
            GLOIP = System.Net.IPAddress.Parse("255.255.255.255")
            GLOINTPORT = 6454
            udpClient.Connect(GLOIP, GLOINTPORT)

            Dim bytCommand(14) As Byte 'length for artnet packet
            'java char arrays are automatically filled up to the declared length with ascii 0
            bytCommand(0) = AscW("A")
            bytCommand(1) = AscW("r")
            bytCommand(2) = AscW("t")
            bytCommand(3) = AscW("-")
            bytCommand(4) = AscW("N")
            bytCommand(5) = AscW("e")
            bytCommand(6) = AscW("t")
            bytCommand(7) = 0
            bytCommand(8) = 0
            bytCommand(9) = 32
            bytCommand(10) = 0
            bytCommand(11) = 14
            bytCommand(12) = 3 'flags
            bytCommand(13) = 0 'pisority


            udpClient.Send(bytCommand, bytCommand.Length)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub



    Private Sub UdpListenerARTNET()
        Try
            Dim recive() As Byte
            ' Each thread keeps its own sender, as the next listener thread receives meanwhile.
            Dim sender As New IPEndPoint(IPAddress.Any, 0)
            ' Blocks until a datagram arrives, then fills sender.
            recive = UdpClient_ListenerARTNET.Receive(sender)

            ' The successor is started before this datagram is handled, so reception continues.
            ' The count rises only afterwards.
            UdpListenerARTNET_Run() 'start up thread to listen again
            Threading.Interlocked.Increment(ARTPoll_listen_counter)

            ' A datagram shorter than 10 bytes throws here and is logged by the Catch.
            If recive(9) = 33 Then
                SyncLock PRINOREN.ARTNETNODES
                    ' Locking and checking before Add keeps each sender address listed once, even
                    ' with concurrent threads.
                    If PRINOREN.ARTNETNODES.Contains(sender.Address.ToString) Then
                    Else
                        PRINOREN.ARTNETNODES.Add(sender.Address.ToString)
                    End If
                End SyncLock
            End If

        Catch ex As Exception
            Log_Error(ex.Message, "ARTNET_Module", "UdpListenerARTNET")
        End Try
    End Sub

    Private Sub UdpListenerARTNET_Run()
        UdpClient_ListenerARTNET_Thread = New System.Threading.Thread(AddressOf UdpListenerARTNET)
        If UdpClient_ListenerARTNET_Thread.Name = Nothing Then
            UdpClient_ListenerARTNET_Thread.Name = "ART_list" & ARTPoll_listen_counter
        End If


        ' Sequentially, the thread handling datagram k sees k-1 here, so the 22nd datagram stops
        ' listening. The thread just created is then never started.
        If ARTPoll_listen_counter > 20 Then
            Stop_UdpListenerARTNET()
        Else
            UdpClient_ListenerARTNET_Thread.Start()
        End If
    End Sub
    Public Sub Start_UdpListenerARTNET(ByVal UDPport As Integer)
        Try
            ARTPoll_listen_counter = 0

            UdpClient_ListenerARTNET = New UdpClient(UDPport)
            UdpClient_ListenerARTNET_Thread = New Threading.Thread(AddressOf UdpListenerARTNET)
            UdpClient_ListenerARTNET_Thread.Start()
        Catch ex As Exception
            ' The match is on the exact message text, so any other wording is logged.
            If ex.Message <> "Only one usage of each socket address (protocol/network address/port) is normally permitted" Then
                Log_Error(ex.Message, "ARTNET_Module", "Start_UdpListenerARTNET")
            End If
        End Try
    End Sub

    Public Sub Stop_UdpListenerARTNET()

        Try
            UdpClient_ListenerARTNET_Thread.Abort()
            UdpClient_ListenerARTNET.Close()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

End Module
