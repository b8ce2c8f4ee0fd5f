''' <summary>
''' Checks the lights parser and the XML form of DMX_Data.Lights_Object without any window. A file
''' with one unknown line still loads its two good lights, and two added lights both serialize by
''' name.
''' </summary>
<Collection("Program")>
Public Class LightsTests
    <Fact> Public Sub Lights_File_loads_good_lines_and_reports_an_unknown_one()
        Dim file As New Lights_File
        file.clearerror()
        Dim errors As String = file.Lights_Parse("LIGHT$1@5@Omega@255;BULB$9@1@x@0;LIGHT$17@4@Led@0;")
        ' The bad line is reported with its ; terminator put back, while the lights before and
        ' after it still load.
        Assert.Contains("BULB$9@1@x@0;", errors)
        Assert.Equal(2, file.templights.num_lights)
        Assert.Equal("Omega", file.templights.lights(0).name)
        Assert.Equal(17, file.templights.lights(1).DMX_Start)
        Assert.Equal(4, file.templights.lights(1).numchans)
    End Sub

    <Fact> Public Sub Lights_Object_serializes_both_lights_to_XML()
        Dim lights As New DMX_Data.Lights_Object
        lights.addlight(1, 5, "Omega", 255, True)
        lights.addlight(9, 4, "Ledbar", 0, True)
        Dim xml As String = lights.SerializeToXmlString(lights)
        Assert.StartsWith("<?xml", xml)
        Assert.Contains("<name>Omega</name>", xml)
        Assert.Contains("<name>Ledbar</name>", xml)
    End Sub
End Class
