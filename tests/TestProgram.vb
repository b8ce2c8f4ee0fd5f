Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the program once, as a user does (Shared_Stuff.main with -noupdate), and runs test
''' bodies on its main window's thread. Message boxes are answered by a timer on that thread and
''' their texts kept in Said; input boxes get Typed.
''' </summary>
Public Module TestProgram
    Public Said As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Public Typed As String = ""
    Private dismisser As System.Windows.Forms.Timer
    Private errorsBefore As Integer
    Public StartErrors As Integer
    Public StartNetwork As String

    ''' <summary>
    ''' The entries of LoggedErrors logged since NewShow.
    ''' </summary>
    Public Function NewErrors() As String()
        Return LoggedErrors.ToArray().Skip(errorsBefore).Select(Function(entry) CStr(entry)).ToArray()
    End Function

    Public Sub Start()
        If FRM_MAIN IsNot Nothing Then Exit Sub
        Shared_Stuff.main(New String() {"-noupdate"})
        WaitFor(Function() FRM_Network IsNot Nothing AndAlso FRM_Network.IsHandleCreated AndAlso FRM_MAIN.IsHandleCreated)
        StartErrors = LoggedErrors.Count
        OnUi(Sub() StartNetwork = FRM_Network.TextBox1.Text)
        OnUi(Sub()
                 dismisser = New System.Windows.Forms.Timer With {.Interval = 20}
                 AddHandler dismisser.Tick, AddressOf Dismiss
                 dismisser.Start()
             End Sub)
    End Sub

    ''' <summary>
    ''' Ends the program after the last test, so the runner's process can exit: its listeners
    ''' stop and its windows close, the main window's exit handler taken off, as it ends the process.
    ''' </summary>
    Public Sub Shut()
        If FRM_MAIN Is Nothing Then Exit Sub
        FRM_MAIN.Invoke(New MethodInvoker(Sub()
                                              FRM_Network.Stop_UdpListener()
                                              Stop_UdpListenerARTNET()
                                              GetType(Form).GetEvent("Closing").RemoveEventHandler(FRM_MAIN, [Delegate].CreateDelegate(GetType(System.ComponentModel.CancelEventHandler), FRM_MAIN, "JS_MAIN_Closing"))
                                              For Each window As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                  window.Close()
                                              Next
                                          End Sub))
    End Sub

    Private Sub Dismiss(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Said.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
                Exit For
            ElseIf f.Modal AndAlso f.Text = "Input" Then
                ' The runtime's InputBox: type the answer and press OK.
                f.Controls.OfType(Of TextBox)().First().Text = Typed
                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs body on the main window's thread, where the program's own handlers run.
    ''' </summary>
    Public Sub OnUi(ByVal body As Action)
        Dim failure As Exception = Nothing
        FRM_MAIN.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  body()
                                              Catch ex As Exception
                                                  failure = ex
                                              End Try
                                          End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Throw New TimeoutException("condition not met in " & seconds & " s")
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' A new show folder for one test, and a fresh DMX_Data in Shared_Stuff.PRINOREN.
    ''' </summary>
    Public Function NewShow() As String
        Start()
        SHOWFOLDER = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "prinoren-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(SHOWFOLDER)
        Shared_Stuff.PRINOREN = New DMX_Data
        Said.Clear()
        errorsBefore = LoggedErrors.Count
        Answer = DialogResult.Yes
        Return SHOWFOLDER
    End Function

    ''' <summary>
    ''' Calls a form's private member, such as a control's handler, by name.
    ''' </summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target)
    End Function
End Module

''' <summary>
''' A socat pseudo-terminal pair: COMn in the working folder for the program, deviceN for the test
''' as the widget's end.
''' </summary>
Public Class SerialPair
    Implements IDisposable
    Private socat As Process
    Public Device As System.IO.FileStream

    Private links As String()

    Public Sub New(ByVal port As Integer)
        links = New String() {"COM" & port, "device" & port}
        For Each link As String In links
            System.IO.File.Delete(link)
        Next
        socat = Process.Start("socat", "pty,raw,echo=0,link=COM" & port & " pty,raw,echo=0,link=device" & port)
        TestProgram.WaitFor(Function() System.IO.File.Exists("COM" & port) AndAlso System.IO.File.Exists("device" & port))
        Device = New System.IO.FileStream("device" & port, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite, 1)
    End Sub

    ''' <summary>
    ''' Reads until count bytes have come from the program, or fails after five seconds.
    ''' </summary>
    Public Function Receive(ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte, got As Integer
        Do While got < count
            Dim reading = Device.ReadAsync(data, got, count - got)
            If Not reading.Wait(5000) Then Throw New TimeoutException("got " & got & " of " & count & " bytes")
            got += reading.Result
        Loop
        Return data
    End Function

    Public Sub Send(ByVal data As Byte())
        Device.Write(data, 0, data.Length)
        Device.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not socat.HasExited Then socat.Kill()
        socat.WaitForExit()
        Device.Dispose()
        For Each link As String In links
            System.IO.File.Delete(link)
        Next
    End Sub
End Class

''' <summary>
''' Every test class is in this collection, so the program is shut once after the last test.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramShutdown)
End Class

Public Class ProgramShutdown
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        TestProgram.Shut()
    End Sub
End Class
