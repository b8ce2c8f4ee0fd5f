''' <summary>
''' Stand-in for the outside RS232 serial class the program was built with (credited in the About
''' box), which can't be had here. It opens the device named "COM" &amp; Port in the working folder
''' as a byte stream (on this machine a link to a serial device or to a socat pseudo-terminal),
''' writes frames to it, and raises CommEvent from a reader thread for each chunk that arrives.
''' The line settings are kept as set; the device link decides the line itself.
''' </summary>
Public Class Rs232
    Public Enum DataStopBit
        StopBit_1 = 1
        StopBit_2 = 2
    End Enum
    Public Enum DataParity
        Parity_None = 0
        Parity_Odd = 1
        Parity_Even = 2
    End Enum
    <Flags()> Public Enum PurgeBuffers
        RXClear = 1
        TxClear = 2
    End Enum
    ''' <summary>
    ''' Both names stand for the data-received event, so either handler's test matches it.
    ''' </summary>
    <Flags()> Public Enum EventMasks
        evRXChar = 1
        dataavailable = 1
    End Enum

    Public Event CommEvent(ByVal source As Rs232, ByVal Mask As EventMasks)

    Public Port As Integer = 1
    Public BaudRate As Integer = 9600
    Public DataBit As Integer = 8
    Public StopBit As DataStopBit = DataStopBit.StopBit_1
    Public Parity As DataParity = DataParity.Parity_None
    Public Timeout As Integer = 70
    Public Dtr As Boolean
    Public Rts As Boolean

    Private mStream As System.IO.FileStream
    Private mReader As System.Threading.Thread
    Private mEvents As Boolean
    Private mInput As Byte() = New Byte() {}

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return mStream IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' The chunk that raised the last CommEvent.
    ''' </summary>
    Public ReadOnly Property InputStream() As Byte()
        Get
            Return mInput
        End Get
    End Property

    Public Sub Open()
        If IsOpen Then Close()
        mStream = New System.IO.FileStream("COM" & Port, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite, 1)
        mReader = New System.Threading.Thread(AddressOf ReadLoop)
        mReader.IsBackground = True
        mReader.Name = "Rs232 COM" & Port
        mReader.Start(mStream)
    End Sub

    Public Sub Close()
        Dim stream As System.IO.FileStream = mStream
        mStream = Nothing
        If stream IsNot Nothing Then stream.Close()
    End Sub

    Public Sub Write(ByVal data As Byte())
        mStream.Write(data, 0, data.Length)
        mStream.Flush()
    End Sub

    ''' <summary>
    ''' Drops received input not yet handed on. Writes leave at once, so nothing waits to go out.
    ''' </summary>
    Public Sub PurgeBuffer(ByVal Mode As PurgeBuffers)
        If (Mode And PurgeBuffers.RXClear) > 0 Then mInput = New Byte() {}
    End Sub

    Public Sub EnableEvents()
        mEvents = True
    End Sub

    Public Sub DisableEvents()
        mEvents = False
    End Sub

    ''' <summary>
    ''' Runs until its stream is closed. Chunks that arrive while events are off are dropped.
    ''' </summary>
    Private Sub ReadLoop(ByVal state As Object)
        Dim stream As System.IO.FileStream = state
        Dim buffer(4095) As Byte
        Dim count As Integer
        Try
            Do
                count = stream.Read(buffer, 0, buffer.Length)
                If count <= 0 OrElse stream IsNot mStream Then Exit Do
                If mEvents Then
                    Dim chunk(count - 1) As Byte
                    Array.Copy(buffer, chunk, count)
                    mInput = chunk
                    RaiseEvent CommEvent(Me, EventMasks.evRXChar)
                End If
            Loop
        Catch
            ' A closed stream ends the reader.
        End Try
    End Sub
End Class
