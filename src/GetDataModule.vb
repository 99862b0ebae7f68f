''' <summary>
''' Reads one line of a coordinate data file for the machining windows' grids.
''' </summary>
Module GetDataModule

    ' The NC address of each value, data(1) to data(9), for NCflag 1.
    Private Const Words As String = "XYZAWHREF"

    ''' <summary>
    ''' Fills data(1) to data(count) from line and returns True, or returns False when the line
    ''' gives no data (blank, a comment, %). NCflag 0: numbers separated by spaces, in order.
    ''' NCflag 1: the address words X Y Z A W H R E F of an NC block; other words and comments
    ''' are skipped, and a missing word gives 0. A number written without a decimal point is
    ''' multiplied by unit.
    ''' </summary>
    Public Function GetData(ByVal unit As Double, ByVal NCflag As Integer, ByVal line As String, ByVal count As Integer, ByRef data() As Double) As Boolean
        Dim i As Integer
        Dim found As Boolean = False
        For i = 1 To count
            data(i) = 0
        Next
        If line Is Nothing Then Return False
        ' A comment runs from "(" to ")" and is dropped.
        line = System.Text.RegularExpressions.Regex.Replace(line, "\([^)]*\)?", " ")
        If NCflag = 1 Then
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(line.ToUpper, "([A-Z])\s*([-+]?[0-9.]+)")
                i = Words.IndexOf(m.Groups(1).Value) + 1
                If i >= 1 And i <= count Then
                    If Not DataValue(m.Groups(2).Value, unit, data(i)) Then Return False
                    found = True
                End If
            Next
        Else
            i = 0
            For Each s As String In line.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
                i = i + 1
                If i > count Then Exit For
                If Not DataValue(s, unit, data(i)) Then Return False
                found = True
            Next
        End If
        Return found
    End Function

    ' Converts one number, scaled by unit when it has no decimal point; False when s is not a number.
    Private Function DataValue(ByVal s As String, ByVal unit As Double, ByRef value As Double) As Boolean
        If Not Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) Then Return False
        If s.IndexOf("."c) < 0 Then value = value * unit
        Return True
    End Function

End Module
