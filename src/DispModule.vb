' PENDING: compile-only placeholder until the drawing and timing code lands (issues 4, 5).
Module DispModule
    Public Function ncplotC(ByVal path As String, Optional ByVal radius As Double = -1) As Integer
        Return 1
    End Function
    Public Function GetNcTime(ByVal path As String) As Integer
        Return 1
    End Function
End Module
