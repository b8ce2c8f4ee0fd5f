Public Class ShowFileTests
    <Fact> Public Sub Save_Show_then_Open_Show_keeps_count_patch_and_label()
        TestProgram.NewShow()
        PRINOREN.Set_ActiveCount(100)
        PRINOREN.Set_dmx_softpatch(3, 40)
        PRINOREN.Set_Chan_captions(5, "Spot")
        TestProgram.OnUi(AddressOf SAVE_SETTINGS_FILE)
        Assert.Equal({"Save Complete."}, TestProgram.Said)

        Shared_Stuff.PRINOREN = New DMX_Data
        LOAD_SETTINGS_FILE()
        Assert.Equal(100, PRINOREN.Get_ActiveCount())
        Assert.Equal(40, PRINOREN.DMX_CHAN_PATCH(3))
        Assert.Equal("Spot", PRINOREN.S_captions(5))
        Assert.Empty(LoggedErrors)
    End Sub
End Class
