Imports System.Drawing.Drawing2D

''' <summary>
''' Draws in XY, scaled to fit Area1's extent and the path, the outline from Curdr\File9 and the
''' moves ncplotC kept: the outline wide in black under the path, rapid moves dashed, cutting moves and arcs solid, and a circle of the tool
''' radius at the end of each cutting move. Made before ncplotC runs, so it reads both on Load.
''' </summary>
Public Class FormGraphCircle

    ' False for FormNCdisp, which draws NC files only.
    Friend ShowOutline As Boolean = True

    Private Outline As New List(Of DispModule.NcMove)
    Private Moves As List(Of DispModule.NcMove)
    Private X0, Y0, Sc As Double

    Private Sub FormGraphCircle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "NC Data Plot"
            Label1.Text = "Black: Shape    Red: Cutting Feed    Blue dashed: Rapid    Green: Tool Radius"
        End If
        Moves = NcMoves
        If ShowOutline Then ReadOutline()
    End Sub

    ''' <summary>File9: a code line, then one data line. 1014 circle, 1011 line, -9988 arc (ccw), -9999 end.</summary>
    Private Sub ReadOutline()
        Try
            Dim lines() As String = System.IO.File.ReadAllLines(Curdr + "\File9")
            Dim i As Integer = 0
            Do While i + 1 < lines.Length
                Dim code As String = lines(i).Trim()
                If code = "-9999" Then Exit Do
                Dim d() As Double = Array.ConvertAll(lines(i + 1).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries), Function(t) CDbl(t))
                Select Case code
                    Case "1014"
                        Outline.Add(New DispModule.NcMove With {.Kind = 3, .X1 = d(0) + d(3), .Y1 = d(1), .X2 = d(0) + d(3), .Y2 = d(1), .Cx = d(0), .Cy = d(1)})
                    Case "1011"
                        Outline.Add(New DispModule.NcMove With {.Kind = 1, .X1 = d(0), .Y1 = d(1), .X2 = d(3), .Y2 = d(4)})
                    Case "-9988"
                        Outline.Add(New DispModule.NcMove With {.Kind = 3, .X1 = d(4), .Y1 = d(5), .X2 = d(7), .Y2 = d(8), .Cx = d(0), .Cy = d(1)})
                End Select
                i = i + 2
            Loop
        Catch ex As Exception
            ' No outline can be read: the path is drawn alone.
        End Try
    End Sub

    Private Sub PictureBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Resize
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If Moves Is Nothing Then Exit Sub
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' The extent: Area1 (the outline widened by the tool radius), the outline and the path.
        Dim xa As Double = Double.MaxValue, xb As Double = Double.MinValue
        Dim ya As Double = Double.MaxValue, yb As Double = Double.MinValue
        Dim Take = Sub(x As Double, y As Double, r As Double)
                       xa = Math.Min(xa, x - r) : xb = Math.Max(xb, x + r)
                       ya = Math.Min(ya, y - r) : yb = Math.Max(yb, y + r)
                   End Sub
        If ShowOutline AndAlso Area1.Count > 0 Then
            Take(Area1.XMin, Area1.YMin, 0)
            Take(Area1.XMax, Area1.YMax, 0)
        End If
        For Each m As DispModule.NcMove In Outline.Concat(Moves)
            Take(m.X1, m.Y1, 0)
            Take(m.X2, m.Y2, If(m.Kind = 0, 0, m.R))
            If m.Kind >= 2 Then Take(m.Cx, m.Cy, Radius(m))
        Next
        If xa > xb Then Exit Sub

        Dim w As Double = PictureBox1.ClientSize.Width - 40
        Dim h As Double = PictureBox1.ClientSize.Height - 40
        Sc = Math.Min(w / Math.Max(xb - xa, 0.001), h / Math.Max(yb - ya, 0.001))
        X0 = 20 + (w - (xb - xa) * Sc) / 2 - xa * Sc
        Y0 = 20 + (h - (yb - ya) * Sc) / 2 + yb * Sc

        Using pShape As New Pen(Color.Black, 3), pCut As New Pen(Color.Red), pRapid As New Pen(Color.Blue), pTool As New Pen(Color.Green)
            pRapid.DashPattern = New Single() {6, 4}
            For Each m As DispModule.NcMove In Outline
                DrawMove(g, pShape, m)
            Next
            For Each m As DispModule.NcMove In Moves
                If m.Kind = 0 Then
                    DrawMove(g, pRapid, m)
                Else
                    DrawMove(g, pCut, m)
                    If m.R > 0 Then
                        g.DrawEllipse(pTool, CSng(X0 + (m.X2 - m.R) * Sc), CSng(Y0 - (m.Y2 + m.R) * Sc), CSng(2 * m.R * Sc), CSng(2 * m.R * Sc))
                    End If
                End If
            Next
        End Using
    End Sub

    Private Function Radius(ByVal m As DispModule.NcMove) As Double
        Return Math.Sqrt((m.X1 - m.Cx) ^ 2 + (m.Y1 - m.Cy) ^ 2)
    End Function

    ''' <summary>A line, or an arc about its centre; screen Y runs down, so the angles turn sign.</summary>
    Private Sub DrawMove(ByVal g As Graphics, ByVal p As Pen, ByVal m As DispModule.NcMove)
        Dim r As Double = Radius(m)
        If m.Kind < 2 OrElse r * Sc < 0.5 Then
            g.DrawLine(p, CSng(X0 + m.X1 * Sc), CSng(Y0 - m.Y1 * Sc), CSng(X0 + m.X2 * Sc), CSng(Y0 - m.Y2 * Sc))
        Else
            Dim a As Double = Math.Atan2(m.Y1 - m.Cy, m.X1 - m.Cx) * 180 / Math.PI
            Dim s As Double = ArcSweep(m) * 180 / Math.PI
            g.DrawArc(p, CSng(X0 + (m.Cx - r) * Sc), CSng(Y0 - (m.Cy + r) * Sc), CSng(2 * r * Sc), CSng(2 * r * Sc), CSng(-a), CSng(-s))
        End If
    End Sub

End Class
