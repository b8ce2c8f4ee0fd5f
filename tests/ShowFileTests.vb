''' <summary>
''' Saving the show settings and opening them again into a new DMX_Data should keep the active
''' count, a soft patch and a caption, with nothing newly logged. Opening from a folder that does
''' not exist should both show a message box and log the folder's path. Two menu items save scene 1
''' as cue_scene1.txt after a yes answer and read it back, so a level cleared in between returns.
''' </summary>
<Collection("Program")>
Public Class ShowFileTests
    <Fact> Public Sub Save_Show_then_Open_Show_keeps_count_patch_and_label()
        TestProgram.NewShow()
        PRINOREN.Set_ActiveCount(100)
        PRINOREN.Set_dmx_softpatch(3, 40)
        PRINOREN.Set_Chan_captions(5, "Spot")
        TestProgram.OnUi(AddressOf SAVE_SETTINGS_FILE)
        Assert.Equal({"Save Complete."}, TestProgram.Said)

        ' A fresh DMX_Data drops the saved values from memory, so the checks below can only pass
        ' by way of the file.
        Shared_Stuff.PRINOREN = New DMX_Data
        LOAD_SETTINGS_FILE()
        Assert.Equal(100, PRINOREN.Get_ActiveCount())
        Assert.Equal(40, PRINOREN.DMX_CHAN_PATCH(3))
        Assert.Equal("Spot", PRINOREN.S_captions(5))
        Assert.Empty(TestProgram.NewErrors())
    End Sub
End Class

<Collection("Program")>
Public Class StartupSceneTests
    <Fact> Public Sub Open_Show_without_the_folder_logs_and_says_so()
        TestProgram.NewShow()
        SHOWFOLDER = System.IO.Path.Combine(SHOWFOLDER, "missing")
        TestProgram.OnUi(AddressOf LOAD_SETTINGS_FILE)
        Assert.Equal({"Error Reading Settings File."}, TestProgram.Said)
        Assert.Equal({"<_Shared.LOAD_SETTINGS_FILE>Show Folder '" & SHOWFOLDER & "' does not exist"}, TestProgram.NewErrors())
    End Sub

    <Fact> Public Sub Save_then_Open_Startup_Scene_restores_scene_1()
        Dim show As String = TestProgram.NewShow()
        PRINOREN.Setlevel_ChannelDMX(1, 5, 77)
        TestProgram.OnUi(Sub() FRM_MAIN.MenuItem23.PerformClick())
        Assert.Equal({"Save Current Scene Level Settings?", "Save Complete"}, TestProgram.Said)
        Assert.True(System.IO.File.Exists(System.IO.Path.Combine(show, "cue_scene1.txt")))
        PRINOREN.Setlevel_ChannelDMX(1, 5, 0)
        TestProgram.OnUi(Sub() FRM_MAIN.MenuItem24.PerformClick())
        Assert.Equal(77, PRINOREN.Scene_Levels(1, 5))
    End Sub
End Class
