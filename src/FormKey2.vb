''' <summary>
''' The KEYWAY2 window of the main menu. The program's source holds nothing of what it does, so it
''' is a plain empty form that keeps the menu whole.
''' </summary>
Public Class FormKey2
    Inherits System.Windows.Forms.Form
End Class
