''' <summary>
''' The XY extent of the points given to pnt since the last clear: the outline's corners, widened
''' by the tool radius, which the graph window is scaled to. Count is 0 when no point was given.
''' </summary>
Public Class ZukeiArea

    Public Count As Integer
    Public XMin, XMax, YMin, YMax As Double

    Public Sub clear()
        Count = 0
    End Sub

    ' z, the height of the point, plays no part in the XY extent.
    Public Sub pnt(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If Count = 0 Then
            XMin = x : XMax = x : YMin = y : YMax = y
        Else
            XMin = Math.Min(XMin, x) : XMax = Math.Max(XMax, x)
            YMin = Math.Min(YMin, y) : YMax = Math.Max(YMax, y)
        End If
        Count = Count + 1
    End Sub

End Class
