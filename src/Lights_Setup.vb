''' <summary>
''' The Light Setup window is disabled in this release; only the type is declared.
''' </summary>
Public Class Lights_Setup
    Inherits System.Windows.Forms.Form
End Class
