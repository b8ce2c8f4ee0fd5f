''' <summary>
''' Fills an about dialog on load with the product version and a fixed notice text, and closes it
''' when the button is clicked.
''' </summary>
Public Class form_about

    Private Sub form_about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version is read at run time, so the label follows the built assembly.
        lbl_Version.Text = "Version : " & Application.ProductVersion

        ' Plain assignment here clears any designer text, and the lines below append with +=.
        TextBox1.Text = "PRINOREN is (c)2009 sample-author.example" & vbCrLf
        TextBox1.Text += "PRINOREN is currently Free to use and distribute as long as it is not modified in any way." & vbCrLf
        TextBox1.Text += "This program comes with no warranty of any kind." & vbCrLf
        TextBox1.Text += vbCrLf & "Initial VB6 Winamp Code by Jane Doe http://jane-doe.example" & vbCrLf
        TextBox1.Text += ".NET Winamp Code converted/modified by John D." & vbCrLf
        TextBox1.Text += "RS232 code based on http://www.sample-code.example/net/index.htm" & vbCrLf
        TextBox1.Text += vbCrLf & "(Normal Release)"

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
