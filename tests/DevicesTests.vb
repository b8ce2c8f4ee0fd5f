<Collection("Program")>
Public Class DevicesTests
    <Fact> Public Sub TX_DMX_frame_reaches_the_far_end_byte_for_byte()
        TestProgram.NewShow()
        Using pair As New SerialPair(7)
            PRINOREN.RS232_device1.Port = 7
            PRINOREN.RS232_device1.Open()
            Try
                PRINOREN.Set_ActiveCount(4)
                PRINOREN.Setlevel_ChannelDMX(1, 1, 10)
                PRINOREN.Setlevel_ChannelDMX(1, 3, 200)
                PRINOREN.TX_DMX()
                Assert.Equal(New Byte() {126, 6, 4, 0, 0, 10, 0, 200, 231}, pair.Receive(9))
            Finally
                PRINOREN.RS232_device1.Close()
            End Try
        End Using
    End Sub

    <Fact> Public Sub Received_DMX_frame_lands_in_scene_1()
        TestProgram.NewShow()
        Using pair As New SerialPair(8)
            PRINOREN.RS232_device2.Port = 8
            PRINOREN.RS232_device2.Open()
            PRINOREN.RS232_device2.EnableEvents()
            Try
                pair.Send(New Byte() {126, 5, 5, 0, 0, 0, 40, 50, 60, 231})
                TestProgram.WaitFor(Function() PRINOREN.Scene_Levels(1, 3) = 60)
                Assert.Equal(40, PRINOREN.Scene_Levels(1, 1))
                Assert.Equal(50, PRINOREN.Scene_Levels(1, 2))
            Finally
                PRINOREN.RS232_device2.Close()
            End Try
        End Using
    End Sub
End Class
