''' <summary>
''' Starts the program, launches StubTracker.exe on a free loopback port with three release numbers,
''' and routes HTTP through it as a proxy. It then runs report_usage on the UI thread and checks
''' that the upgrade label offers a newer version. Finally it waits until the tracker's output shows
''' a report carrying the version from exe_version.txt.
''' </summary>
<Collection("Program")>
Public Class TrackerTests
    <Fact> Public Sub Usage_report_shows_a_newer_release_and_the_stand_in_logs_it()
        TestProgram.Start()
        ' Port 0 lets the OS choose a free port; the probe is stopped so the tracker can bind it.
        Dim probe As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, System.Net.IPEndPoint).Port
        probe.Stop()
        Dim log As New System.Text.StringBuilder
        ' The runner's own version, 2.9.3, is older than 10.0.0, though it sorts after it as text.
        Dim info As New ProcessStartInfo("mono", "StubTracker.exe " & port & " 10.0.0 10.1.0 10.2.0") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using tracker As Process = Process.Start(info)
            AddHandler tracker.OutputDataReceived, Sub(s, e)
                                                       ' Output events arrive on another thread while
                                                       ' WaitFor reads the builder.
                                                       SyncLock log
                                                           log.AppendLine(e.Data)
                                                       End SyncLock
                                                   End Sub
            tracker.BeginOutputReadLine()
            Try
                ' Proceeding only after "listening" ensures the proxy port is bound before any
                ' request.
                TestProgram.WaitFor(Function() log.ToString().Contains("listening"))
                Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & port)
                ' Rebuilding the default proxy makes requests use the http_proxy value just set.
                System.Net.WebRequest.DefaultWebProxy = System.Net.WebRequest.GetSystemWebProxy()
                TestProgram.OnUi(AddressOf Shared_Stuff.report_usage)
                Dim label As String = ""
                TestProgram.OnUi(Sub() label = FRM_MAIN.Lbl_upgrade.Text)
                Assert.Equal("Newer version available", label)
                TestProgram.WaitFor(Function() log.ToString().Contains("Report: appver=" & System.IO.File.ReadAllText("exe_version.txt") & " PCNAME="))
            Finally
                ' Killing in Finally stops the tracker even when an assertion fails.
                tracker.Kill()
            End Try
        End Using
    End Sub
End Class
