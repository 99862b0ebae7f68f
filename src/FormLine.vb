''' <summary>
''' The LINE window of the main menu. The program's source holds nothing of what it does, so it
''' is a plain empty form that keeps the menu whole.
''' </summary>
Public Class FormLine
    Inherits System.Windows.Forms.Form
End Class
