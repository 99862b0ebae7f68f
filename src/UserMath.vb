Namespace Global.Horikomi_UserMath

    ''' <summary>
    ''' Geometry for the NC writers: a rotation set by rot3dp and applied with gorot, followed by
    ''' the shift bxy.
    ''' </summary>
    Public Module UserMath

        ' Shift added after the rotation, indexes 1 to 3.
        Public bxy(3) As Double
        ' The rotation matrix that gorot applies, rows and columns 1 to 3.
        Private Rm(3, 3) As Double

        ''' <summary>
        ''' Sets the rotation from the pairs axis(i), deg(i), i = 1, 2, ... up to the first axis 0
        ''' or the end of the arrays, each applied after the ones before it. Axis 1 turns about Z
        ''' in the XY plane, counter-clockwise positive, deg in degrees.
        ''' </summary>
        Public Sub rot3dp(ByVal axis() As Integer, ByVal deg() As Double)
            Dim i, r, c As Integer
            For r = 1 To 3
                For c = 1 To 3
                    Rm(r, c) = If(r = c, 1.0, 0.0)
                Next
            Next
            i = 1
            Do While i <= UBound(axis) AndAlso i <= UBound(deg) AndAlso axis(i) = 1
                Dim a As Double = deg(i) * Math.PI / 180.0
                Dim cs As Double = Math.Cos(a), sn As Double = Math.Sin(a)
                For c = 1 To 3
                    Dim x As Double = Rm(1, c), y As Double = Rm(2, c)
                    Rm(1, c) = cs * x - sn * y
                    Rm(2, c) = sn * x + cs * y
                Next
                i = i + 1
            Loop
        End Sub

        ''' <summary>Turns p(1), p(2), p(3) in place by the rotation of rot3dp, then adds bxy.</summary>
        Public Sub gorot(ByVal p() As Double)
            Dim q(3) As Double
            For r As Integer = 1 To 3
                q(r) = Rm(r, 1) * p(1) + Rm(r, 2) * p(2) + Rm(r, 3) * p(3) + bxy(r)
            Next
            p(1) = q(1) : p(2) = q(2) : p(3) = q(3)
        End Sub

    End Module

    ''' <summary>A point in the plane.</summary>
    Public Class Pnt
        Public X, Y As Double

        Public Sub New(ByVal x As Double, ByVal y As Double)
            Me.X = x
            Me.Y = y
        End Sub

        ''' <summary>The distance to p.</summary>
        Public Function Leng(ByVal p As Pnt) As Double
            Return Math.Sqrt((p.X - X) ^ 2 + (p.Y - Y) ^ 2)
        End Function
    End Class

End Namespace
