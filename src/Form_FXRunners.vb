' Builds rows of effect controls at run time and drives a blinking tempo indicator whose period
' comes from a slider or from two taps. On load, fx_initgui adds rows to the form, each a group
' box holding a number box, two buttons and two radio buttons, stacked 48 pixels apart. The slider
' and the tap button both write the same millisecond value into BMP1_Timer's interval and the
' label, and each timer tick flips the tap button's colour. Button3 pauses the timer while it is
' held down by mouse or key, and Button4 stops it until the slider or a Button3 release enables it
' again.
Imports System.Timers


Public Class Form_FXRunners
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control arrays are indexed by row number and have 41 slots (0 to 40), so a row index above
    ''' 40 throws.
    ''' </summary>
    Public FXGroupBox1(40) As GroupBox
    Public FXRadioButton1(40) As RadioButton
    Public FXRadioButton2(40) As RadioButton
    Public FXNumericUpDown1(40) As NumericUpDown
    Public FXButton1(40) As Button
    Public FXButton2(40) As Button
    Public FXguicount As Integer
    ''' <summary>
    ''' Each row gets its own list and counter, created empty and set to zero when that row is
    ''' built.
    ''' </summary>
    Private FXlist(40) As ArrayList
    Private FXlcount(40) As Short

    ''' <summary>
    ''' Tap timestamps taken from Now.Ticks, in 100 ns units.
    ''' </summary>
    Private bpmstart As Long
    Private bpmend As Long
    ''' <summary>
    ''' At 0 the next tap starts a measurement; at 1 a start time is held and the next tap is
    ''' measured against it.
    ''' </summary>
    Private bpmmode As Short = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Form_FXRunners_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fx_initgui(1)
    End Sub

    Private Function fx_initgui(ByVal num_channels As Integer)
        ' The range includes both ends, so num_channels + 1 rows are made; called from Load with
        ' FXguicount at 0, this builds rows 0 and 1.
        For count = Me.FXguicount To Me.FXguicount + num_channels
            Me.FXlist(count) = New ArrayList
            Me.FXlcount(count) = 0
            Me.FXGroupBox1(count) = New System.Windows.Forms.GroupBox
            Me.FXButton2(count) = New System.Windows.Forms.Button
            Me.FXButton1(count) = New System.Windows.Forms.Button
            Me.FXNumericUpDown1(count) = New System.Windows.Forms.NumericUpDown
            Me.FXRadioButton2(count) = New System.Windows.Forms.RadioButton
            Me.FXRadioButton1(count) = New System.Windows.Forms.RadioButton
            '
            'GroupBox1
            '
            Me.FXGroupBox1(count).Location = New System.Drawing.Point(8, 48 * count)
            Me.FXGroupBox1(count).Size = New System.Drawing.Size(200, 48)
            Me.FXGroupBox1(count).TabStop = False
            Me.FXGroupBox1(count).Text = "FX1"
            '
            'Button2
            '
            Me.FXButton2(count).Location = New System.Drawing.Point(104, 16)
            Me.FXButton2(count).Size = New System.Drawing.Size(48, 24)
            Me.FXButton2(count).Text = "Play"
            '
            'Button1
            '
            Me.FXButton1(count).Location = New System.Drawing.Point(56, 16)
            Me.FXButton1(count).Size = New System.Drawing.Size(48, 24)
            Me.FXButton1(count).Text = "Step +"
            '
            'NumericUpDown1
            '
            Me.FXNumericUpDown1(count).Location = New System.Drawing.Point(8, 16)
            Me.FXNumericUpDown1(count).Size = New System.Drawing.Size(48, 20)
            '
            'RadioButton2
            '
            Me.FXRadioButton2(count).Location = New System.Drawing.Point(176, 24)
            Me.FXRadioButton2(count).Size = New System.Drawing.Size(16, 16)
            '
            'RadioButton1
            '
            Me.FXRadioButton1(count).Location = New System.Drawing.Point(160, 24)
            Me.FXRadioButton1(count).Size = New System.Drawing.Size(16, 16)
            '
            Me.FXGroupBox1(count).Controls.Add(Me.FXButton2(count))
            Me.FXGroupBox1(count).Controls.Add(Me.FXButton1(count))
            Me.FXGroupBox1(count).Controls.Add(Me.FXNumericUpDown1(count))
            Me.FXGroupBox1(count).Controls.Add(Me.FXRadioButton2(count))
            Me.FXGroupBox1(count).Controls.Add(Me.FXRadioButton1(count))
            Me.Controls.Add(Me.FXGroupBox1(count))

        Next
    End Function


    ''' <summary>
    ''' The slider value is used directly as milliseconds, so 500 gives a tick every 500 ms;
    ''' enabling here restarts blinking after Button4 stopped it.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles HScrollBar1.Scroll
        Me.BMP1_Timer.Interval = HScrollBar1.Value
        Me.BMP1_L.Text = Me.HScrollBar1.Value
        Me.BMP1_Timer.Enabled = True
    End Sub

    Private Sub Tap1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tap1.Click
        ' The first tap only records a start; a second tap in range applies the gap and returns to
        ' mode 0, so the next tap begins a fresh pair.
        If Me.bpmmode = 1 Then
            Me.bpmend = Now.Ticks
            ' Ticks are 100 ns, so dividing by 10000 gives milliseconds. Taps 0.5 s apart give
            ' 5,000,000 ticks, which is 500 ms. A gap of 1500 ms or more, the slider's maximum, or
            ' below its 100 ms minimum is not used as a tempo; that tap starts a new measurement
            ' instead.
            If (Me.bpmend - Me.bpmstart) / 10000 < 1500 And (Me.bpmend - Me.bpmstart) / 10000 >= Me.HScrollBar1.Minimum Then
                Me.HScrollBar1.Value = (Me.bpmend - Me.bpmstart) / 10000
                Me.BMP1_Timer.Interval = (Me.bpmend - Me.bpmstart) / 10000
                Me.BMP1_L.Text = (Me.bpmend - Me.bpmstart) / 10000
                Me.bpmmode = 0
            Else
                ' Mode stays 1 and this tap becomes the new start, so after a 3 s pause two quick
                ' taps still measure the quick pair.
                Me.bpmstart = Now.Ticks
            End If
        Else
            Me.bpmstart = Now.Ticks
            Me.bpmmode = 1
        End If
    End Sub

    Private Sub BMP1_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMP1_Timer.Tick
        ' Each tick flips the colour, so a full orange-and-gray cycle takes two intervals; any
        ' start colour other than gray becomes gray on the first tick.
        If Me.Tap1.BackColor.ToKnownColor = System.Drawing.KnownColor.Gray Then
            Me.Tap1.BackColor = Color.Orange
        Else
            Me.Tap1.BackColor = Color.Gray
        End If
    End Sub

    Private Sub Button3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseDown
        Me.BMP1_Timer.Enabled = False

    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave

    End Sub

    ''' <summary>
    ''' Release re-enables the timer even if Button4 had stopped it.
    ''' </summary>
    Private Sub Button3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseUp
        Me.BMP1_Timer.Enabled = True
    End Sub

    Private Sub Button3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button3.KeyDown
        Me.BMP1_Timer.Enabled = False
    End Sub

    Private Sub Button3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button3.KeyUp
        Me.BMP1_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' The interval is kept, so a Button3 release resumes blinking at the same tempo.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.BMP1_Timer.Enabled = False
    End Sub
End Class
