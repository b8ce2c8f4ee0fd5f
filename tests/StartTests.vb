<Collection("Program")>
Public Class StartTests
    <Fact> Public Sub Start_opens_main_window_faders_and_network()
        TestProgram.Start()
        Dim title As String = "", network As String = "", forms As New List(Of String)
        TestProgram.WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "SCENE (A)"))
        TestProgram.OnUi(Sub()
                             title = FRM_MAIN.Text
                             network = FRM_Network.TextBox1.Text
                         End Sub)
        Assert.Equal("JS DMX [Sample1] (Enttec USB PRO)", title)
        Assert.Equal("UDP Listen started 11000", network)
        Assert.True(System.IO.File.Exists("exe_version.txt"))
        Assert.Equal("Startup_Project$Sample1;", System.IO.File.ReadAllText("js_startup.txt"))
        Assert.Equal(0, TestProgram.StartErrors)
    End Sub

    <Fact> Public Sub MsgBox_is_answered()
        TestProgram.NewShow()
        Dim result As MsgBoxResult
        TestProgram.OnUi(Sub() result = MsgBox("hello", MsgBoxStyle.YesNo))
        Assert.Equal(MsgBoxResult.Yes, result)
        Assert.Equal({"hello"}, TestProgram.Said)
    End Sub
End Class
