''' <summary>
''' Reads lights.txt into templights. Each line is LIGHT$start@channels@name@sub_id; as
''' load_js_test_lights passes them to addlight. Bad lines are collected in the error text and the
''' rest still load.
''' </summary>
Public Class Lights_File
    Public templights As New DMX_Data.Lights_Object
    Dim errors As String = ""

    Sub clearerror()
        errors = ""
    End Sub

    Function Lights_Parse(ByVal input As String) As String
        Dim fields() As String
        For Each line As String In input.Split(JS_SettingsFile.Parse_Line_Terminator)
            line = line.Trim()
            If line = "" Then Continue For
            If Not line.StartsWith("LIGHT" & JS_SettingsFile.Parse_Command_Seperator) Then
                errors &= "Unknown Type: " & line & JS_SettingsFile.Parse_Line_Terminator & vbCrLf
                Continue For
            End If
            Try
                fields = line.Substring(6).Split(JS_SettingsFile.Parse_SubProperty_Seperator)
                If fields.Length <> 4 Then Throw New Exception("needs start@channels@name@sub_id")
                templights.addlight(Short.Parse(fields(0)), Byte.Parse(fields(1)), fields(2), Byte.Parse(fields(3)), True)
            Catch ex As Exception
                errors &= "Parse Error LIGHT: " & line & JS_SettingsFile.Parse_Line_Terminator & " " & ex.Message & vbCrLf
            End Try
        Next
        Return errors
    End Function
End Class
