' PENDING: compile-only placeholder until the deep cut settings window lands (issue 7).
Public Class FormDeepSet
    Inherits System.Windows.Forms.Form
End Class
