''' <summary>
''' Reads settings, show, cue and startup text into the JS_Settings held in ParsedData, one command
''' at a time. Main removes CR and LF, takes the command name before the first command separator,
''' hands the text up to and including the first line terminator to the matching parse routine, and
''' then cuts that text off the front. Each parse routine checks its prefix, strips the name, splits
''' the values with extract_1_parms or extract_2_parms and writes them into ParsedData. Errors from
''' a routine propagate out of Main, while unknown names are only collected in errors. The
''' separators come from ParsedData itself, so SETscript also sets which characters are parsed.
''' </summary>
Public Class JS_Settings_Parser
 ''' <summary>
 ''' Receives every parsed value and also supplies the separator characters used in every scan, so
 ''' replacing it through SETscript changes both.
 ''' </summary>
 Dim ParsedData As JS_Settings
 Dim input_settings_string As String
 ''' <summary>
 ''' Collects unknown command lines from Main and Main_startup; only clearerror resets it, so text
 ''' from earlier loads is returned again.
 ''' </summary>
 Dim errors As String

 Sub New()
  ParsedData = New JS_Settings
 End Sub
 Sub clearerror()
  errors = ""
 End Sub
 Function GETscript() As JS_Settings
  Return ParsedData
 End Function
 ''' <summary>
 ''' Keeps the caller's object itself, so later Main calls write straight into it.
 ''' </summary>
 Function SETscript(ByRef thething As JS_Settings)
  ParsedData = thething
 End Function

#Region " Conversion Functions"
 ''' <summary>
 ''' Strips every CR and LF so that only the line terminator marks the end of a command, e.g.
 ''' "SETCOMMOUT$7;" CR LF "SETACTIVE$15;" becomes "SETCOMMOUT$7;SETACTIVE$15;".
 ''' </summary>
 Public Function HumantoComputer(ByVal input As String) As String
  Dim new_output As String = input
  new_output = new_output.Replace(Chr(&HD), "")
  new_output = new_output.Replace(Chr(&HA), "")
  Return new_output
 End Function
#End Region

#Region " Main Loop"
 Function Main(ByVal [input] As String) As String
  input_settings_string = HumantoComputer(input)
  ' Holds the remaining length from the previous pass; an equal length after a removal means
  ' nothing was consumed.
  Dim oldsize As Integer = 1
  While input_settings_string.Length <> 0


   ' The command name is the text before the first "$" of what is left, e.g.
   ' "MAPCHAN$5@1;SETLABEL..." selects "MAPCHAN" and passes "MAPCHAN$5@1;" to its routine.
   Select Case input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Command_Seperator))
    Case "SETCOMMOUT"
     parseSETCOMMOUT(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "SETDEVICEOUT"
     ' Device lines written by JS_Settings.create_Show_file_string are accepted but not stored, so
     ' the device names keep whatever ParsedData already holds.
     Console.Write("")
    Case "SETCOMMIN"
     parseSETCOMMIN(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "SETDEVICEIN"
     Console.Write("")
    Case "SETACTIVE"
     parseSETACTIVE(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "SETGUIOUTWIDTH"
     parseSETGUIOUTWIDTH(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "MAPCHAN"
     parseMAPCHAN(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "MAPALLCHAN"
     parseMAPALLCHAN(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "SETLABEL"
     parseSETLABEL(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "SETDMX"
     parseSETDMX(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case "ARTNETNODE"
     parseARTNETNODE(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    ' An unknown command does not stop the load; its text through the terminator is logged with CR
    ' LF and then skipped like any other line.
    Case Else
     errors &= "Unknown Type: " & input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1) & (Chr(&HD)) & (Chr(&HA))
   End Select

   ' Removes the same span that was passed to the routine; with no terminator left IndexOf gives
   ' -1, so nothing is removed and the check below ends the loop.
   input_settings_string = input_settings_string.Remove(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1)
   If oldsize = input_settings_string.Length Then  'Protect against error in data string

    Log_Error("Endless Loop detected, and stoped, during load", "JS_Settings_Parser", "Main", False)
    Exit While
   Else
    oldsize = input_settings_string.Length
   End If
  End While 'Remove the processed line from the string being processed.
  Return errors
 End Function

 'Parser... On error throw a error to be caught by the To "out" section.
 Private Sub parseSETCOMMOUT(ByVal TARGETstring As String)
  ' The one exception object is handed to the helpers as well, so every failure in this command
  ' carries the same message.
  Dim er1 As New System.Exception("Parse Error SETCOMMOUT") : Dim parm1 As String

  If Not TARGETstring.StartsWith("SETCOMMOUT") Then
   Throw er1 : Exit Sub
  End If

  ' Removes exactly the 10 characters of the name, leaving e.g. "$7;" which extract_1_parms
  ' expects to begin with the separator; the count must match the name length.
  TARGETstring = TARGETstring.Remove(0, 10)  'SETCOMMOUT=
  extract_1_parms(TARGETstring, parm1, er1)
  ' The port field is a Byte, so a value above 255 fails the narrowing conversion and throws.
  ParsedData.Comm_out_port_1 = Integer.Parse(parm1)
 End Sub

 Private Sub parseSETCOMMIN(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error SETCOMMIN") : Dim parm1 As String

  If Not TARGETstring.StartsWith("SETCOMMIN") Then
   Throw er1 : Exit Sub
  End If

  TARGETstring = TARGETstring.Remove(0, 9)  'SETCOMMIN=
  extract_1_parms(TARGETstring, parm1, er1)
  ParsedData.Comm_in_port_1 = Integer.Parse(parm1)
 End Sub


 Private Sub parseSETACTIVE(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error SETACTIVE") : Dim parm1 As String

  If Not TARGETstring.StartsWith("SETACTIVE") Then
   Throw er1 : Exit Sub
  End If

  TARGETstring = TARGETstring.Remove(0, 9) 'SETACTIVE=
  extract_1_parms(TARGETstring, parm1, er1)
  ' Stored as written; JS_Settings.create_Show_file_string writes the active count minus one and
  ' fill_setting_to_app adds the one back.
  ParsedData.DMX_max_active_chan = Integer.Parse(parm1)
 End Sub

 Private Sub parseSETGUIOUTWIDTH(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error SETGUIOUTWIDTH") : Dim parm1 As String

  If Not TARGETstring.StartsWith("SETGUIOUTWIDTH") Then
   Throw er1 : Exit Sub
  End If

  ' Removes the 14 characters of "SETGUIOUTWIDTH" so only the separator and value remain.
  TARGETstring = TARGETstring.Remove(0, 14) 'SETGUIOUTWIDTH
  extract_1_parms(TARGETstring, parm1, er1)
  ParsedData.GUI_Output_chanwidth = Integer.Parse(parm1)
 End Sub

 ''' <summary>
 ''' Lines look like "MAPCHAN$5@1;", matching create_Show_file_string: parm1 is the patch value and
 ''' parm2 the channel it is stored at.
 ''' </summary>
 Private Sub parseMAPCHAN(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error MAPCHAN") : Dim parm1 As String, parm2 As String

  If Not TARGETstring.StartsWith("MAPCHAN") Then
   Throw er1 : Exit Sub
  End If

  TARGETstring = TARGETstring.Remove(0, 7) '  'MAPCHAN
  extract_2_parms(TARGETstring, parm1, parm2, er1)
  ' The patch value may range over 0 to 513 inclusive; the channel index is checked separately by
  ' check_channel.
  If Integer.Parse(parm1) > 513 Or Integer.Parse(parm1) < 0 Then Throw New Exception("Parse Error MAPCHAN - Invalid Chan" & parm1)
  ParsedData.DMX_CHAN_PATCH(check_channel(Integer.Parse(parm2), ParsedData.DMX_CHAN_PATCH, er1)) = Integer.Parse(parm1)

 End Sub

 ''' <summary>
 ''' Sets all 512 cue values to one number from 0 to 513, e.g. "MAPALLCHAN$513;" as written first by
 ''' Create_CUE_file_string_selective.
 ''' </summary>
 Private Sub parseMAPALLCHAN(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error MAPALLCHAN") : Dim parm1 As String, p As Short

  If Not TARGETstring.StartsWith("MAPALLCHAN") Then
   Throw er1 : Exit Sub
  End If

  TARGETstring = TARGETstring.Remove(0, 10) '  'MAPALLCHAN
  extract_1_parms(TARGETstring, parm1, er1)
  Dim temp As Integer = Integer.Parse(parm1)
  If temp > 513 Or temp < 0 Then Throw er1
  For p = 1 To 512
   ParsedData.dmxcue(p) = temp
  Next
 End Sub

 ''' <summary>
 ''' Lines look like "SETLABEL$3@Front;"; "SETLABEL$3@;" yields an empty label. A second "@" before
 ''' the terminator throws in extract_2_parms, and a "$" in the label cuts it short there.
 ''' </summary>
 Private Sub parseSETLABEL(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error SETLABEL") : Dim parm1 As String, parm2 As String

  If Not TARGETstring.StartsWith("SETLABEL") Then
   Throw er1 : Exit Sub
  End If


  TARGETstring = TARGETstring.Remove(0, 8)  'SETLABEL=
  extract_2_parms(TARGETstring, parm1, parm2, er1)
  ParsedData.CHANNEL_captions(check_channel(Integer.Parse(parm1), ParsedData.CHANNEL_captions, er1)) = parm2

 End Sub

 ''' <summary>
 ''' Lines look like "SETDMX$1@255;", setting cue channel 1 to 255. CInt accepts decimal text and
 ''' rounds it, unlike the Integer.Parse used elsewhere; the level itself is not range-checked.
 ''' </summary>
 Private Sub parseSETDMX(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error SETDMX") : Dim parm1 As String, parm2 As String

  If Not TARGETstring.StartsWith("SETDMX") Then
   Throw er1 : Exit Sub
  End If


  TARGETstring = TARGETstring.Remove(0, 6) 'SETDMX=
  extract_2_parms(TARGETstring, parm1, parm2, er1)
  ParsedData.dmxcue(check_channel(CInt(parm1), ParsedData.dmxcue, er1)) = Integer.Parse(parm2)
 End Sub

 ''' <summary>
 ''' Allows 1 to the array's upper bound, which is 512 for the arrays declared (512), so index 0 is
 ''' never written; returns chan unchanged so callers can index with it inline.
 ''' </summary>
 Private Function check_channel(ByVal chan As Integer, ByVal target As System.Array, ByVal errormsg As Exception) As Integer
  If chan < 1 Or chan > target.GetUpperBound(0) Then Throw errormsg
  Return chan
 End Function

 ''' <summary>
 ''' Only checks the line's format; the two values are read and then discarded.
 ''' </summary>
 Private Sub parseARTNETNODE(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error ARTNETNODE") : Dim parm1 As String, parm2 As String

  If Not TARGETstring.StartsWith("ARTNETNODE") Then
   Throw er1 : Exit Sub
  End If

  TARGETstring = TARGETstring.Remove(0, 10) 'ARTNETNODE=
  extract_2_parms(TARGETstring, parm1, parm2, er1)
 End Sub

 'Allows multi encoder formats.
 'old 1.732; & newer no spaces ever 1732;
 Private Sub extract_1_parms(ByRef parsestring As String, ByRef parm1 As String, ByVal errormsg As Exception)
  'Makes sure that the first character is a Command Value Terminator.
  'Removes command string
  'finds the position of the ; in the string and reads the data between first 0 and the ;

  If Not parsestring.StartsWith(ParsedData.Parse_Command_Seperator) Then
   ' Without a leading "$" the value is left untouched, which for callers means Nothing reaches
   ' Integer.Parse and it throws.
   Exit Sub
  Else
   parsestring = parsestring.Remove(0, 1)
  End If
  ' A doubled "$" means an empty value, so parm1 is likewise left untouched.
  If parsestring.StartsWith(ParsedData.Parse_Command_Seperator) Then Exit Sub


  ' The value ends at the next "$" or, if there is none, at the terminator; e.g. "7;" gives end 1
  ' and parm1 "7".
  Dim poscommandseperator As Integer = parsestring.IndexOf(ParsedData.Parse_Command_Seperator)
  Dim possub0 As Integer = parsestring.IndexOf(ParsedData.Parse_SubProperty_Seperator, 0)
  If poscommandseperator = -1 Then poscommandseperator = parsestring.IndexOf(ParsedData.Parse_Line_Terminator)
  If possub0 = -1 Then possub0 = parsestring.IndexOf(ParsedData.Parse_Line_Terminator)
  ' Any "@" inside a single-value command throws, e.g. "7@1;" has "@" at 1 before the end at 3.
  If possub0 < poscommandseperator Then Throw errormsg

  parm1 = parsestring.Substring(0, poscommandseperator)

  ' The terminator is left in parsestring; callers pass a copy and do not read it afterwards.
  parsestring = parsestring.Remove(0, poscommandseperator) 'Remove comand string.
 End Sub

 'Allows multi encoder formats.
 'old 1.732; & newer no spaces ever 1732;
 Private Sub extract_2_parms(ByRef parsestring As String, ByRef parm1 As String, ByRef parm2 As String, ByVal errormsg As Exception)
  'makes sure 1st char is the command seperator
  'remove command seperator from string
  'find tne position of the sub seperator =, and Command ;
  'get data between = and ; and asign it to parm2 Remove through ;


  If Not parsestring.StartsWith(ParsedData.Parse_Command_Seperator) Then
   Exit Sub
  Else
   parsestring = parsestring.Remove(0, 1)
  End If
  If parsestring.StartsWith(ParsedData.Parse_Command_Seperator) Then Exit Sub


  ' For "5@1;" this gives "@" at 1, end at 3 (no "$", so the terminator), no second "@", so parm1
  ' "5" and parm2 is Substring(2, 1) giving "1".
  Dim posequal As Integer = parsestring.IndexOf(ParsedData.Parse_SubProperty_Seperator)
  Dim possemicolon As Integer = parsestring.IndexOf(ParsedData.Parse_Command_Seperator)
  Dim possub1 As Integer = parsestring.IndexOf(ParsedData.Parse_SubProperty_Seperator, posequal + 1)
  If possemicolon = -1 Then possemicolon = parsestring.IndexOf(ParsedData.Parse_Line_Terminator)
  If possub1 = -1 Then possub1 = parsestring.IndexOf(ParsedData.Parse_Line_Terminator)
  If possub1 < possemicolon Then Throw errormsg

  ' With no "@" or an "@" as first character the whole value goes to parm1 and parm2 stays as
  ' passed, e.g. "SETDMX$7;" leaves parm2 Nothing and the caller's parse throws.
  If posequal < possemicolon And posequal > 0 Then
   parm1 = parsestring.Substring(0, posequal) '3
   parm2 = parsestring.Substring(posequal + 1, ((possemicolon - posequal) - 1)) '4-7
   parsestring = parsestring.Remove(0, possemicolon) 'Remove comand string.
  Else
   parm1 = parsestring.Substring(0, possemicolon) '3-7
   parsestring = parsestring.Remove(0, possemicolon) 'Remove comand string.
  End If
 End Sub
#End Region

#Region "Import from startup.DMX"
 ''' <summary>
 ''' Runs the same loop as Main for the startup file, where the only known command is
 ''' Startup_Project; others are logged as unknown startup types.
 ''' </summary>
 Function Main_startup(ByVal [input] As String) As String
  input_settings_string = HumantoComputer(input)

  Dim oldsize As Integer = 1
  While input_settings_string.Length <> 0
   Select Case input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Command_Seperator))
    Case "Startup_Project"
     parseStartup_Project(input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1))
    Case Else
     errors &= "Unknown Startup Type: " & input_settings_string.Substring(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1) & (Chr(&HD)) & (Chr(&HA))
   End Select
   input_settings_string = input_settings_string.Remove(0, input_settings_string.IndexOf(ParsedData.Parse_Line_Terminator) + 1)
   If oldsize = input_settings_string.Length Then  'Protect against error in data string

    Log_Error("Endless Loop detected, and stoped, during load", "JS_Settings_Parser", "Main_startup", True)
    Exit While
   Else
    oldsize = input_settings_string.Length
   End If
  End While 'Remove the processed line from the string being processed.
  Return errors
 End Function

 Private Sub parseStartup_Project(ByVal TARGETstring As String)
  Dim er1 As New System.Exception("Parse Error Startup_Project")
  Dim parm1 As String
  If Not TARGETstring.StartsWith("Startup_Project") Then
   Throw er1 : Exit Sub
  End If
  ' Removes the 15 characters of "Startup_Project"; the value kept is stored as text and
  ' JS_Settings.fill_startup_setting_to_app later copies it to SHOWFOLDER.
  TARGETstring = TARGETstring.Remove(0, 15) 'Startup_Project=
  extract_1_parms(TARGETstring, parm1, er1)
  ParsedData.Startup_Project = parm1
 End Sub

#End Region
End Class
