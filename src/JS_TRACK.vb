''' <summary>
''' Builds a report URL describing this install (product version, computer name, OS version, local
''' IP and start path), sends it to a remote stats page and compares the version text it returns
''' with the running version to set the upgrade label on FRM_MAIN. Generate_URL must run before
''' Send_URL, which reads MyURL. DownloadWEBData performs each request as a GET, or a POST when data
''' is given. decode1 shifts every byte of a string down by 8 and writes it back.
''' </summary>
Public Class JS_TRACK

 Dim SERVER As String = "tracker.example"
 Dim TrackAppURL As String = "http://" & SERVER & "/stats/report.php?appver="


 Private objOS As System.Management.ManagementObjectSearcher
 Private objMgmt As System.Management.ManagementObject
 Private STR_ComputerName As String
 Private STR_OSVersion As String
 Private MyURL As String

#Region " Main"
 Function URL_value() As String
  Return MyURL
 End Function


 Sub Generate_URL()
  ' Any failure makes execution carry on with the next statement; if the WMI query fails, name and
  ' version stay Nothing and join the URL as empty text.
  On Error Resume Next
  objOS = New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_OperatingSystem")

  ' If several operating system objects are returned, the values from the last one are kept.
  For Each objMgmt In objOS.Get()
   STR_OSVersion = objMgmt.Item("version").ToString
   STR_ComputerName = objMgmt.Item("csname").ToString
  Next
  ' Only the start path is escaped; the other values go into the query string as they are, and
  ' getlocalip supplies its own "&CLIENTIP=" key.
  MyURL = TrackAppURL & System.Windows.Forms.Application.ProductVersion.ToString & ("&PCNAME=") & STR_ComputerName & ("&OS_Version=") & STR_OSVersion & getlocalip() & "&app_path=" & Uri.EscapeDataString(System.Windows.Forms.Application.StartupPath.ToString)
 End Sub

 Sub Send_URL()
  Dim Primary_data As String
  ' The version parts are compared as numbers; build metadata after a "+" takes no part.
  Dim ThisVersion As New Version(System.Windows.Forms.Application.ProductVersion.Split("+"c)(0))

  Primary_data = DownloadWEBData(MyURL, "none", "none")
  ' Drops the last two characters of the reply so the rest parses as a Version; a reply shorter
  ' than two characters makes Substring throw.
  Primary_data = Primary_data.Substring(0, Primary_data.Length - 2)
  ' A result of 1 means this build is newer than the release, so the beta and then the developer
  ' channel are asked next.
  Select Case ThisVersion.CompareTo(New Version(Primary_data))
   Case 1
    Primary_data = DownloadWEBData(MyURL & "&Beta=1", "none", "none")
    Primary_data = Primary_data.Substring(0, Primary_data.Length - 2)

    Select Case ThisVersion.CompareTo(New Version(Primary_data))
     Case 1
      Primary_data = DownloadWEBData(MyURL & "&Beta=2", "none", "none")
      Primary_data = Primary_data.Substring(0, Primary_data.Length - 2)
      Select Case ThisVersion.CompareTo(New Version(Primary_data))
       Case 1
        FRM_MAIN.Lbl_upgrade.Text = "Developer Alpha Release"
       Case 0
        FRM_MAIN.Lbl_upgrade.Text = "Current Developer Version"
       Case -1
        FRM_MAIN.Lbl_upgrade.Text = "Please Update Developer Bugs Fixed"
      End Select

     Case 0
      FRM_MAIN.Lbl_upgrade.Text = "You have the latest Version"
     Case -1
      FRM_MAIN.Lbl_upgrade.Text = "Newer version available"

    End Select
   Case 0
    FRM_MAIN.Lbl_upgrade.Text = "You have the latest Version"
   Case -1
    FRM_MAIN.Lbl_upgrade.Text = "Newer version available"
  End Select
 End Sub


 ''' <summary>
 ''' Returns no value; the shifted text reaches the caller only through the ByRef argument, using
 ''' Encoding.Default in both directions.
 ''' </summary>
 Function decode1(ByRef f1 As String)
  Dim s3 As Integer
  Dim bPasswordArray As Byte() = System.Text.Encoding.Default.GetBytes(f1)



  For s3 = 0 To bPasswordArray.Length - 1
   bPasswordArray(s3) = bPasswordArray(s3) - Byte.Parse("8")
  Next
  f1 = System.Text.Encoding.Default.GetString(bPasswordArray)

 End Function
#End Region

 Function getlocalip() As String
  Dim locip As System.Net.IPHostEntry
  Try
   ' Resolving an empty name gives the local host's addresses, and the first one listed is
   ' reported.
   locip = System.Net.Dns.Resolve("")
   Return "&CLIENTIP=" & locip.AddressList(0).ToString
  Catch
   ' Any lookup failure still yields the key, with a fixed host name as its value.
   Return "&CLIENTIP=" & "host.example"
  End Try
 End Function

 Function DownloadWEBData(ByVal sURL As String, _
                         ByVal sReferer As String, _
                         ByVal sCookie As String, _
                Optional ByVal sExtraHeaders As String = "", _
                Optional ByVal sPOSTData As String = "", _
                Optional ByRef wWebclient As System.Net.WebClient = Nothing) As String

  Dim aRetVal As Byte()

  Dim wWebClient1 As New System.Net.WebClient

  wWebClient1.Headers.Add("User-Agent: VB.Net")
  wWebClient1.Headers.Add("Keep-Alive: 300")


  ' Headers.Add with a single string expects the "Name: value" form used for the two headers
  ' above.
  If sExtraHeaders.Length > 0 Then
   wWebClient1.Headers.Add(sExtraHeaders)
  End If


  If sPOSTData.Length > 0 Then
   'do a post, transmitting the POST data

   'Now upload the data using POST
   aRetVal = wWebClient1.UploadData(sURL, System.Text.Encoding.Default.GetBytes(sPOSTData))

  Else
   'do a regular get

   aRetVal = wWebClient1.DownloadData(sURL)
  End If


  ' Decodes the response with the system's default code page, the same encoding used for POST
  ' data.
  Dim sResult As String = System.Text.Encoding.Default.GetString(aRetVal)


  ' Hands back the client used, so the caller can read its response headers; they stay readable
  ' after Dispose.
  wWebClient1.Dispose()
  wWebclient = wWebClient1

  Return sResult

 End Function

End Class
