''' <summary>
''' Sets up two serial DMX links on PRINOREN and switches Art-Net transmission on or off. Device1 is
''' used for sending and auto-send, and device2 for receiving. Each connect, close or mode button
''' changes PRINOREN's state first, updates its own controls, and then asks FRM_MAIN to refresh its
''' status display. A timer runs the other way: it copies ports, the active channel count, open-port
''' state, Art-Net state and discovered nodes back into the controls. It also hides or shows the
''' form to follow APP_MINIMIZED. The loaded flag keeps the first of these syncs from being pushed
''' back into PRINOREN through the ValueChanged handlers.
''' </summary>
Public Class USB_Stuff
    ''' <summary>
    ''' Stays False until Load has run its first timer sync, so values written into the controls
    ''' during that sync are not sent back to PRINOREN or checked against 510.
    ''' </summary>
    Dim loaded As Boolean = False
    ''' <summary>
    ''' Holds the last APP_MINIMIZED value the timer acted on, so Hide or Show runs only when that
    ''' value changes.
    ''' </summary>
    Private lAPP_MINIMIZED As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Device1 always uses 57600 baud, 8 data bits, 1 stop bit, no parity and a 500 timeout, and
    ''' only the port comes from the form. If any step throws, for example Open, the error is logged
    ''' and the control changes after it are skipped.
    ''' </summary>
    Public Sub cmd_usb_connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_usb_connect.Click
        Try
            With PRINOREN.RS232_device1
                .Port = usb_com_port.Value
                .BaudRate = 57600
                .DataBit = 8
                .StopBit = Rs232.DataStopBit.StopBit_1
                .Parity = Rs232.DataParity.Parity_None
                .Timeout = 500
            End With
            PRINOREN.RS232_device1.Open()
            Me.Box_USB.Enabled = True
            Me.cmd_usb_connect.BackColor = Color.LightGray
            Me.cmd_usb_connect.Enabled = False
            Me.usb_com_port.Enabled = False
            FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
            ' The toggle below turns auto-send on, as it is cleared first; Art-Net TX may have
            ' turned it on already.
            PRINOREN.Set_DMX_autosend(False)
            cmd_start_tx1_Click(sender, e)
        Catch ex As Exception
            Log_Error(ex.Message, "USB_Stuff", "cmd_usb_connect_Click", False)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PRINOREN.SEND_DMX()
    End Sub

    ''' <summary>
    ''' One frame is always sent before the auto-send flag flips, and device1 events are switched
    ''' off, which leaves the receive mode that Button2 sets up.
    ''' </summary>
    Private Sub cmd_start_tx1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_start_tx1.Click
        PRINOREN.RS232_device1.DisableEvents()
        PRINOREN.SEND_DMX()
        If PRINOREN.GET_DMX_autosend = True Then
            PRINOREN.Set_DMX_autosend(False)
            Me.cmd_start_tx1.Text = "Auto TX is OFF"
            Me.cmd_start_tx1.BackColor = Color.Red
        Else
            PRINOREN.Set_DMX_autosend(True)
            Me.cmd_start_tx1.Text = "Auto TX is ON"
            Me.cmd_start_tx1.BackColor = Color.LightGreen
        End If
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub
    ''' <summary>
    ''' Closing device1 also forces auto-send off and unlocks the port selector, undoing what
    ''' connect and the timer locked.
    ''' </summary>
    Private Sub cmd_usb_end_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_usb_end.Click
        PRINOREN.RS232_device1.Close()
        Me.usb_com_port.Enabled = True
        Me.Box_USB.Enabled = False
        Me.cmd_usb_connect.BackColor = Color.Red
        PRINOREN.Set_DMX_autosend(False)
        Me.cmd_start_tx1.Text = "Start Auto TX"
        Me.cmd_start_tx1.BackColor = Color.LightCoral
        Me.cmd_usb_connect.Enabled = True
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub USB_Stuff_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.usb_com_port.Value = PRINOREN.RS232_device1.Port
        Me.usb_com_port_device2.Value = PRINOREN.RS232_device2.Port
    End Sub
    ''' <summary>
    ''' Puts device1 into receive mode: auto-send is turned off first, then PRINOREN's receive mode
    ''' is set and device1 events are enabled.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PRINOREN.Set_DMX_autosend(False)
        Me.cmd_start_tx1.Text = "Auto TX is OFF"
        Me.cmd_start_tx1.BackColor = Color.Red
        PRINOREN.Set_DMX_Recivemode()
        PRINOREN.RS232_device1.EnableEvents()
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub
    ''' <summary>
    ''' Device2 gets the same fixed line settings as device1, and after a successful Open its
    ''' receive mode is switched on right away through Button4_Click.
    ''' </summary>
    Private Sub cmd_usb_connect_device2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_usb_connect_device2.Click
        Try
            With PRINOREN.RS232_device2
                .Port = usb_com_port_device2.Value
                .BaudRate = 57600
                .DataBit = 8
                .StopBit = Rs232.DataStopBit.StopBit_1
                .Parity = Rs232.DataParity.Parity_None
                .Timeout = 500
            End With
            PRINOREN.RS232_device2.Open()
            Me.Box_USB2.Enabled = True
            Me.cmd_usb_connect_device2.BackColor = Color.LightGray
            Me.cmd_usb_connect_device2.Enabled = False
            Me.usb_com_port_device2.Enabled = False
            Button4_Click(sender, e)
        Catch ex As Exception
            Log_Error(ex.Message, "USB_Stuff", "cmd_usb_connect_device2_Click", False)
        End Try
    End Sub

    ''' <summary>
    ''' Device1 events are switched off before device2 is put into receive mode and its events are
    ''' enabled.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        PRINOREN.RS232_device1.DisableEvents()
        PRINOREN.Set_DMX_Recivemode_device2()
        PRINOREN.RS232_device2.EnableEvents()
        Me.Button4.Text = "Receive Enabled"
        Me.Button4.BackColor = Color.LightGreen
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub
    ''' <summary>
    ''' Device2 is closed before its events are disabled, and its port selector and connect button
    ''' are enabled again.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        PRINOREN.RS232_device2.Close()
        Me.Box_USB2.Enabled = False
        Me.cmd_usb_connect_device2.BackColor = Color.Red
        PRINOREN.RS232_device2.DisableEvents()
        Me.Button4.Text = "Receive Disabled"
        Me.Button4.BackColor = Color.LightCoral
        Me.cmd_usb_connect_device2.Enabled = True
        Me.usb_com_port_device2.Enabled = True
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        PRINOREN.Set_DMX_Recivemode_device2_recive_onchange()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        PRINOREN.Set_DMX_Recivemode_device2_recivealways()
    End Sub

    ''' <summary>
    ''' A value above 510 shows a message and is not applied, so PRINOREN keeps its previous count;
    ''' for example, 511 is rejected and the next timer tick resets the scroll to Get_ActiveCount.
    ''' </summary>
    Private Sub DMX_ActiveChannel_scroll_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DMX_ActiveChannel_scroll.ValueChanged
        If loaded = False Then Exit Sub
        If Me.DMX_ActiveChannel_scroll.Value > 510 Then MsgBox("Compiled max of 510 at the moment. send me a message if you need more") : Exit Sub
        PRINOREN.Set_ActiveCount(Me.DMX_ActiveChannel_scroll.Value)
    End Sub

    ''' <summary>
    ''' The timer handler is called directly so the controls are filled before loaded becomes True.
    ''' If the main form sits near the top, this form is placed 10 pixels below it; for example, Top
    ''' 20 and Height 300 give Top 330. The left edge is aligned only if the main form is also near
    ''' the left.
    ''' </summary>
    Private Sub USB_Stuff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Refresh()
        tmr_check_error_Tick(sender, e)
        loaded = True
        If FRM_MAIN.Top < 100 Then
            Me.Top = FRM_MAIN.Top + FRM_MAIN.Height + 10
            If FRM_MAIN.Left < 100 Then
                Me.Left = FRM_MAIN.Left
            End If
        End If
        ' These four buttons are removed from the form once it loads.
        Me.cmd_start_tx1.Dispose()
        Me.Button4.Dispose()
        Me.Button1.Dispose()
        Me.Button2.Dispose()
    End Sub

    ''' <summary>
    ''' Open ports only lock their controls here, and unlocking is left to the close handlers. In
    ''' the same way, the Art-Net button is only ever set to ON here.
    ''' </summary>
    Private Sub tmr_check_error_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_check_error.Tick
        Me.Text = "Settings " & Now()
        Me.usb_com_port.Value = PRINOREN.RS232_device1.Port
        Me.usb_com_port_device2.Value = PRINOREN.RS232_device2.Port
        Me.DMX_ActiveChannel_scroll.Value = CInt(PRINOREN.Get_ActiveCount)

        If PRINOREN.RS232_device1.IsOpen Then
            Me.cmd_usb_connect.BackColor = Color.LightGray
            Me.cmd_usb_connect.Enabled = False
            Me.usb_com_port.Enabled = False
            Me.Box_USB.Enabled = True
        End If
        If PRINOREN.RS232_device2.IsOpen Then
            Me.cmd_usb_connect_device2.BackColor = Color.LightGray
            Me.cmd_usb_connect_device2.Enabled = False
            Me.usb_com_port_device2.Enabled = False
            Me.Box_USB2.Enabled = True

        End If
        If PRINOREN.GET_DMX_ARTNETTX_enabled Then
            Me.Button8.Text = "ART-NET TX is ON"
            Me.Button8.BackColor = Color.LightGreen
        End If
        ' The node list is rebuilt from ARTNETNODES on every tick, so any selection the user made
        ' is cleared.
        Me.Artnetlist.Items.Clear()

        For i = 0 To PRINOREN.ARTNETNODES.Count - 1
            Me.Artnetlist.Items.Add(PRINOREN.ARTNETNODES(i))
        Next


        ' The form is shown or hidden only when APP_MINIMIZED changes, so a form the user closed
        ' or hid by hand is not forced back on every tick.
        If lAPP_MINIMIZED <> APP_MINIMIZED Then
            If APP_MINIMIZED = True Then
                Me.Hide()
            Else
                Me.Show()
            End If
            lAPP_MINIMIZED = APP_MINIMIZED
        End If

    End Sub

    Private Sub USB_Stuff_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.usb_com_port.Value = PRINOREN.RS232_device1.Port
        Me.usb_com_port_device2.Value = PRINOREN.RS232_device2.Port
    End Sub
    ''' <summary>
    ''' Once loaded, every change to the selector writes the port straight to device1, even while
    ''' the port is closed, so the next Open uses it.
    ''' </summary>
    Private Sub usb_com_port_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usb_com_port.ValueChanged
        If loaded = False Then Exit Sub

        PRINOREN.RS232_device1.Port = usb_com_port.Value
    End Sub
    Private Sub usb_com_port_device2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles usb_com_port_device2.ValueChanged
        If loaded = False Then Exit Sub

        PRINOREN.RS232_device2.Port = usb_com_port_device2.Value
    End Sub


    Private Sub lbl2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Turning Art-Net on also forces auto-send on, sends a poll and sends one frame. Turning it
    ''' off leaves auto-send as it was.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If PRINOREN.GET_DMX_ARTNETTX_enabled = True Then
            PRINOREN.Set_DMX_ARTNETTX_enabled(False)
            Me.Button8.Text = "ART-NET TX is OFF"
            Me.Button8.BackColor = Color.Red
        Else

            PRINOREN.Set_DMX_ARTNETTX_enabled(True)
            PRINOREN.Set_DMX_autosend(True)
            Me.Button8.Text = "ART-NET TX is ON"
            Me.Button8.BackColor = Color.LightGreen
            artpoll_Click(sender, e)
            PRINOREN.SEND_DMX()
        End If
        FRM_MAIN.Gui_DMX_Comm_Status_Refresh()
    End Sub

    Private Sub artpoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles artpoll.Click
        ' &H1936 is 6454, the standard Art-Net UDP port. The listener is started before the poll
        ' is sent.
        start_UdpListenerARTNET(&H1936)
        SEND_artnet_poll()

    End Sub

    ''' <summary>
    ''' Selecting an entry removes that node from ARTNETNODES, and it leaves the list at the next
    ''' tick. On Error Resume Next absorbs the error raised when SelectedIndex is -1, which happens
    ''' after the list is cleared.
    ''' </summary>
    Private Sub Artnetlist_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Artnetlist.SelectedValueChanged
        On Error Resume Next
        PRINOREN.ARTNETNODES.Remove(Me.Artnetlist.Items(Me.Artnetlist.SelectedIndex))
    End Sub
End Class
