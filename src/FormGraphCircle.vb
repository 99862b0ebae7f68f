' PENDING: compile-only placeholder until the drawing window lands (issue 4).
Public Class FormGraphCircle
    Inherits System.Windows.Forms.Form
End Class
