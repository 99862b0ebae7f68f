' Stand-in for the licence part of the maker's Horikomi_UserMath.dll, which can't be had.
' It holds only the members UserRightCheck calls, and it always refuses: Ask never gives the
' reply the check expects, so UserCheckRight reports the library as broken and returns False.
Public Class RightUser

    ' Answers no request: the check then treats the library as broken.
    Public Function Ask(ByVal request As String) As String
        Return ""
    End Function

    ' Names no program, so no check of the program name passes.
    Public Function PrName(ByVal question As String) As String
        Return ""
    End Function

    ' Leaves both user codes as they were given: they match no network interface.
    Public Sub User(ByVal question As String, ByRef code1 As String, ByRef code2 As String)
    End Sub

    Public ReadOnly Property CustomerName() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property MachineName() As String
        Get
            Return ""
        End Get
    End Property

End Class
