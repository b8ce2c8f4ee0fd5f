''' <summary>
''' Holds one set of controller settings plus one cue, and writes them as lines of the form
''' NAME$value; followed by CRLF, which JS_Settings_Parser reads back.
''' </summary>
Public Class JS_Settings
#Region " Settings Variables"
 ''' <summary>
 ''' The parser reads these separators from its own JS_Settings instance, so changing one here
 ''' changes both writing and reading. Loading strips CR and LF, so ";" alone ends a line.
 ''' </summary>
 Public Parse_Line_Terminator As String = ";"
 Public Parse_Line_Terminator2 As String = vbCrLf
 Public Parse_Command_Seperator As String = "$"
 Public Parse_SubProperty_Seperator As String = "@"

 Public Comm_out_port_1 As Byte = 7
 Public Comm_out_device_1 As String = "enttecpro"
 Public Comm_in_port_1 As Byte
 Public Comm_in_device_1 As String
 ' the active channels
 Public DMX_max_active_chan As Short = 16
 ''' <summary>
 ''' Declared with upper bound 512, so indexes run 0 to 512. Every loop uses 1 to 512, and index 0
 ''' stays unused.
 ''' </summary>
 Public DMX_CHAN_PATCH(512) As Short ''user Configerable DMX Patch. 
 Public CHANNEL_captions(512) As String ''user Configerable channel labels.
 Public GUI_Output_chanwidth As Short
 'CUE variables
 Public dmxcue(512) As Short
 Public Startup_Project As String
#End Region

#Region " Upload Current settings to app"
 Sub New()
  'Set defualts

  'Set the defualt startup project.

  For p As Short = 1 To 512
   ' The default patch is one to one: channel 5 maps to 5.
   DMX_CHAN_PATCH(p) = p
   CHANNEL_captions(p) = ""
  Next
  Startup_Project = "Sample1"
  GUI_Output_chanwidth = 32
 End Sub

 Function fill_setting_from_app(ByRef localsettings As DMX_Data)
  'Used to load ALL changes current defined for later save
  Comm_out_port_1 = localsettings.RS232_device1.Port
  Comm_out_device_1 = "enttecpro"

  Comm_in_port_1 = localsettings.RS232_device2.Port
  Comm_in_device_1 = "enttecpro"

  DMX_max_active_chan = localsettings.Get_ActiveCount - 1
  DMX_CHAN_PATCH = localsettings.DMX_CHAN_PATCH
  CHANNEL_captions = localsettings.S_captions

  GUI_Output_chanwidth = localsettings.GUI_Output_chanwidth
 End Function

 ''' <summary>
 ''' This overload keeps the caller's array itself, so later changes to that array show up in the
 ''' saved cue.
 ''' </summary>
 Function fill_CUE_from_app(ByVal dmxcue1() As Short)
  dmxcue = dmxcue1
 End Function
 ''' <summary>
 ''' Copies channels 1 to 512 into the existing array. The source needs at least 513 elements or
 ''' this throws.
 ''' </summary>
 Function fill_CUE_from_app(ByVal dmxcue1() As Byte)
  For chan As Short = 1 To 512
   dmxcue(chan) = dmxcue1(chan)
  Next
 End Function
#End Region

#Region " Download from app to current settings"
 Function fill_setting_to_app(ByRef localsettings As DMX_Data)
  'Used to load ALL current settings back into the app
  localsettings.RS232_device1.Port = Comm_out_port_1

  localsettings.RS232_device2.Port = Comm_in_port_1

  localsettings.Set_ActiveCount(DMX_max_active_chan + 1)

  localsettings.Set_SoftPatch(return_softpatch)

  localsettings.Set_Channel_Labels(return_captions)


  localsettings.GUI_Output_chanwidth = GUI_Output_chanwidth
 End Function
 Function fill_CUE_to_app() As System.Array
  Return dmxcue
 End Function
 Function return_softpatch() As System.Array
  Return DMX_CHAN_PATCH
 End Function
 Function return_captions() As System.Array
  Return CHANNEL_captions
 End Function

#End Region
#Region "Output Strings Save settings, Save show, save cue"
 Function create_Show_file_string() As String
  'used to create a string for saving.
  'ALL Settings used for a reconstruct of an Exact state for saving.

  Dim a As Short
  Dim MYTEXT As String
  MYTEXT = ""
  MYTEXT &= "SETDEVICEOUT"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= Comm_out_device_1.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2

  MYTEXT &= "SETCOMMOUT"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= Comm_out_port_1.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2

  MYTEXT &= "SETDEVICEIN"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= Comm_in_device_1.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2


  MYTEXT &= "SETCOMMIN"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= Comm_in_port_1.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2

  MYTEXT &= "SETGUIOUTWIDTH"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= GUI_Output_chanwidth.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2


  MYTEXT &= "SETACTIVE"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= DMX_max_active_chan.ToString
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2

  ' Patch lines put the patch value before the channel, so MAPCHAN$5@1; sets channel 1 to 5. The
  ' parser reads them in that order.
  For a = 1 To 512
   MYTEXT &= "MAPCHAN"
   MYTEXT &= Parse_Command_Seperator
   MYTEXT &= DMX_CHAN_PATCH(a).ToString
   MYTEXT &= Parse_SubProperty_Seperator
   MYTEXT &= a.ToString
   MYTEXT &= Parse_Line_Terminator
   MYTEXT &= Parse_Line_Terminator2
  Next
  ' Labels are written unescaped, so a label must not contain ";", "$" or "@". An "@" in a label
  ' makes the load throw.
  For a = 1 To 512
   MYTEXT &= "SETLABEL"
   MYTEXT &= Parse_Command_Seperator
   MYTEXT &= a.ToString
   MYTEXT &= Parse_SubProperty_Seperator
   MYTEXT &= CHANNEL_captions(a)
   MYTEXT &= Parse_Line_Terminator
   MYTEXT &= Parse_Line_Terminator2
  Next

  Return MYTEXT
 End Function

 Function create_CUE_file_string() As String

  Dim MYTEXT As String
  Dim a As Short

  MYTEXT = ""

  For a = 1 To 512
   MYTEXT &= "SETDMX"
   MYTEXT &= Parse_Command_Seperator
   MYTEXT &= a.ToString
   MYTEXT &= Parse_SubProperty_Seperator
   MYTEXT &= dmxcue(a).ToString
   MYTEXT &= Parse_Line_Terminator
   MYTEXT &= Parse_Line_Terminator2
  Next

  Return MYTEXT
 End Function

 Function Create_CUE_file_string_selective(ByVal itemcount As Integer, ByVal items As String) As String 'selective save 
  'items should be a pip seperated list of lights. each light having a start and end element. and going in the ordered that will be treated as priority.
  'selective DMX save uses the light index which needs to be checked in case it changes later.

  Dim MYTEXT As String

  Dim currentlight As Integer
  Dim startpoint As Integer
  Dim endpoint As Integer
  Dim differential As Integer

  Dim processtochan As Integer
  MYTEXT = ""
  ' Written first so that on load every cue value becomes 513, which leaves its channel unchanged, before the chosen levels are read.
  MYTEXT &= "MAPALLCHAN"
  MYTEXT &= Parse_Command_Seperator
  MYTEXT &= "513"
  MYTEXT &= Parse_Line_Terminator
  MYTEXT &= Parse_Line_Terminator2

  ' items holds 1-based light numbers separated by "|" and needs at least itemcount entries. Each
  ' light writes numchans lines from its DMX_Start. For example, start 10 with 3 channels gives
  ' channels 10, 11 and 12, and these must lie in 1 to 512.
  For LightCount As Integer = 0 To itemcount - 1
   startpoint = 0
   endpoint = Shared_Stuff.PRINOREN.MY_Lights.lights(items.Split("|")(LightCount) - 1).numchans - 1
   For currentlight = startpoint To endpoint
    MYTEXT &= "SETDMX"
    MYTEXT &= Parse_Command_Seperator
    differential = Shared_Stuff.PRINOREN.MY_Lights.lights(items.Split("|")(LightCount) - 1).DMX_Start

    processtochan = Integer.Parse(differential) + currentlight

    MYTEXT &= processtochan
    MYTEXT &= Parse_SubProperty_Seperator
    MYTEXT &= dmxcue(processtochan).ToString
    MYTEXT &= Parse_Line_Terminator
    MYTEXT &= Parse_Line_Terminator2
   Next
  Next

  Return MYTEXT
 End Function
#End Region

#Region " Download from app current settings into startup"
 Function fill_startup_setting_to_app()
  SHOWFOLDER = Startup_Project
 End Function

#End Region
End Class
