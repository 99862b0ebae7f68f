''' <summary>
''' Drawing and timing an NC file. One block reader (ReadNc) walks the file from X0 Y0 Z Pmd(3)
''' and gives its moves: ncplotC keeps them for FormGraphCircle, GetNcTime sums their times for
''' FormNcTime. The files are the ones the machining windows write: absolute coordinates, G00,
''' G01 (with G41 D / G40), G03 with I J from the start point (helical with Z), F S M words,
''' whole-line comments, % and the user's inserted lines (M00, G04P1000, ...).
''' </summary>
Module DispModule

    ''' <summary>One move of an NC file. Kind is the G word: 0 rapid, 1 cut, 2 arc clockwise, 3 arc counter-clockwise.</summary>
    Public Class NcMove
        Public Kind As Integer
        Public X1, Y1, Z1, X2, Y2, Z2 As Double
        ' Arc centre.
        Public Cx, Cy As Double
        ' Modal F in mm/min.
        Public Feed As Double
        ' Tool radius drawn at the end of a cutting move.
        Public R As Double
    End Class

    ' What ncplotC kept for FormGraphCircle: the moves of the last file read.
    Public NcMoves As New List(Of NcMove)

    ' What GetNcTime kept for FormNcTime, in minutes (corrections applied).
    Public CutTime As Double
    Public RapidTime As Double

    ''' <summary>Reads path and keeps its moves with tool radius radius (CutR when not given). 1: can't read.</summary>
    Public Function ncplotC(ByVal path As String) As Integer
        Return ncplotC(path, CutR)
    End Function

    Public Function ncplotC(ByVal path As String, ByVal radius As Double) As Integer
        Dim moves As New List(Of NcMove)
        NcMoves = New List(Of NcMove)
        If ReadNc(path, moves) = 1 Then Return 1
        For Each m As NcMove In moves
            m.R = radius
        Next
        NcMoves = moves
        Return 0
    End Function

    ''' <summary>
    ''' Estimates the run time of path: rapid moves at FastX/FastY/FastZ (the axes together, the
    ''' slowest axis decides), cutting moves at the modal F over their length, times G00Hosei and
    ''' G01Hosei. 1: can't read, or a cutting move without F.
    ''' </summary>
    Public Function GetNcTime(ByVal path As String) As Integer
        Dim moves As New List(Of NcMove)
        Dim tr As Double = 0
        Dim tc As Double = 0
        CutTime = 0
        RapidTime = 0
        If ReadNc(path, moves) = 1 Then Return 1
        For Each m As NcMove In moves
            If m.Kind = 0 Then
                tr = tr + Math.Max(Math.Abs(m.X2 - m.X1) / FastX, Math.Max(Math.Abs(m.Y2 - m.Y1) / FastY, Math.Abs(m.Z2 - m.Z1) / FastZ))
            Else
                If m.Feed <= 0 Then Return 1
                tc = tc + MoveLength(m) / m.Feed
            End If
        Next
        RapidTime = tr * G00Hosei
        CutTime = tc * G01Hosei
        Return 0
    End Function

    ''' <summary>The length of a cutting move; an arc by its length, with its Z change for a helix.</summary>
    Private Function MoveLength(ByVal m As NcMove) As Double
        Dim dz As Double = m.Z2 - m.Z1
        If m.Kind = 1 Then
            Return Math.Sqrt((m.X2 - m.X1) ^ 2 + (m.Y2 - m.Y1) ^ 2 + dz ^ 2)
        End If
        Dim r As Double = Math.Sqrt((m.X1 - m.Cx) ^ 2 + (m.Y1 - m.Cy) ^ 2)
        Dim a As Double = Math.Abs(ArcSweep(m)) * r
        Return Math.Sqrt(a * a + dz * dz)
    End Function

    ''' <summary>The angle an arc turns, in radians: positive counter-clockwise (G03), negative for G02; a full turn when it ends where it starts.</summary>
    Public Function ArcSweep(ByVal m As NcMove) As Double
        Dim a1 As Double = Math.Atan2(m.Y1 - m.Cy, m.X1 - m.Cx)
        Dim a2 As Double = Math.Atan2(m.Y2 - m.Cy, m.X2 - m.Cx)
        Dim s As Double = a2 - a1
        If m.Kind = 3 Then
            Do While s <= 0.000001
                s = s + 2 * Math.PI
            Loop
        Else
            Do While s >= -0.000001
                s = s - 2 * Math.PI
            Loop
        End If
        Return s
    End Function

    ''' <summary>
    ''' The block reader both share: walks path from X0 Y0 Z Pmd(3) and gives its moves.
    ''' Returns 1 when the file can't be read or a block can't be understood, else 0.
    ''' </summary>
    Private Function ReadNc(ByVal path As String, ByVal moves As List(Of NcMove)) As Integer
        Dim lines() As String
        Dim x As Double = 0, y As Double = 0, z As Double = Pmd(3)
        Dim feed As Double = 0
        Dim mode As Integer = -1    'G00..G03 modal
        Try
            lines = System.IO.File.ReadAllLines(path)
        Catch ex As Exception
            Return 1
        End Try

        For Each line As String In lines
            ' Comments ( ... ) are dropped; a ( without its ) can't be understood.
            Dim s As String = line.ToUpper()
            Do While s.Contains("(")
                Dim p As Integer = s.IndexOf("(")
                Dim q As Integer = s.IndexOf(")", p)
                If q < 0 Then Return 1
                s = s.Remove(p, q - p + 1)
            Loop
            s = s.Replace(" ", "").Replace(vbTab, "").Replace("%", "")
            If s = "" Then Continue For

            Dim nx As Double = x, ny As Double = y, nz As Double = z
            Dim ci As Double = 0, cj As Double = 0
            Dim hasXYZ As Boolean = False, g92 As Boolean = False, g04 As Boolean = False
            Dim k As Integer = 0
            Do While k < s.Length
                Dim c As Char = s(k)
                Dim st As Integer = k + 1
                k = st
                Do While k < s.Length AndAlso "+-.0123456789".IndexOf(s(k)) >= 0
                    k = k + 1
                Loop
                Dim num As String = s.Substring(st, k - st)
                If Not Char.IsLetter(c) OrElse num.IndexOfAny("0123456789".ToCharArray()) < 0 Then Return 1
                Dim v As Double = Val(num)
                Select Case c
                    Case "G"c
                        Select Case v
                            Case 0, 1, 2, 3 : mode = CInt(v)
                            Case 4 : g04 = True
                            Case 92 : g92 = True
                            Case 17, 40, 41, 42, 90
                            Case Else : Return 1
                        End Select
                    Case "X"c : nx = v : hasXYZ = True
                    Case "Y"c : ny = v : hasXYZ = True
                    Case "Z"c : nz = v : hasXYZ = True
                    Case "I"c : ci = v
                    Case "J"c : cj = v
                    Case "F"c : feed = v
                    Case "S"c, "M"c, "D"c, "P"c, "N"c, "T"c, "H"c
                    Case Else : Return 1
                End Select
            Loop

            If g92 Then
                ' G92 names the present position; nothing moves.
            ElseIf g04 Then
                ' Dwell: P or X is the time, nothing moves.
                nx = x : ny = y : nz = z
            ElseIf hasXYZ Then
                If mode < 0 Then Return 1
                Dim m As New NcMove With {.Kind = mode, .X1 = x, .Y1 = y, .Z1 = z, .X2 = nx, .Y2 = ny, .Z2 = nz, .Feed = feed}
                If mode >= 2 Then
                    m.Cx = x + ci
                    m.Cy = y + cj
                End If
                moves.Add(m)
            End If
            x = nx : y = ny : z = nz
        Next
        Return 0
    End Function

End Module
