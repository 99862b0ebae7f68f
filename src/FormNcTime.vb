' PENDING: compile-only placeholder until the time window lands (issue 5).
Public Class FormNcTime
    Inherits System.Windows.Forms.Form
    Public LblFile As New Label
End Class
