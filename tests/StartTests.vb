''' <summary>
''' Starts the program as a user would and expects the Sample1 project with Enttec USB PRO in the
''' title, UDP listening on port 11000, both text files written and no errors logged.
''' </summary>
<Collection("Program")>
Public Class StartTests
    <Fact> Public Sub Start_opens_main_window_faders_and_network()
        TestProgram.Start()
        Dim title As String = ""
        TestProgram.WaitFor(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "SCENE (A)"))
        TestProgram.OnUi(Sub()
                             title = FRM_MAIN.Text
                         End Sub)
        Assert.Equal("JS DMX [Sample1] (Enttec USB PRO)", title)
        Assert.Equal("UDP Listen started 11000", TestProgram.StartNetwork)
        Assert.True(System.IO.File.Exists("exe_version.txt"))
        Assert.Equal("Startup_Project$Sample1;", System.IO.File.ReadAllText("js_startup.txt"))
        Assert.Equal(0, TestProgram.StartErrors)
    End Sub
End Class
