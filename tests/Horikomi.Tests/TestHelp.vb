Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>Helpers the window tests share.</summary>
Public Module TestHelp

    ''' <summary>Sets Curdr as FormMain does, deletes the named files in it and sets English back to False.</summary>
    Public Sub Clean(ByVal ParamArray files As String())
        Curdr = Application.StartupPath
        For Each f As String In files
            File.Delete(Path.Combine(Curdr, f))
        Next
        English = False
    End Sub

    ''' <summary>A new empty folder in the temp folder, its name starting with prefix.</summary>
    Public Function NewDir(ByVal prefix As String) As String
        Dim d As String = Path.Combine(Path.GetTempPath(), prefix & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Writes into dir an editor script (to set as UseEditor) that adds each of its arguments as a
    ''' line to dir/args.txt; gives back its path.
    ''' </summary>
    Public Function FakeEditor(ByVal dir As String) As String
        Dim script As String = Path.Combine(dir, "ed.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" >> '" & Path.Combine(dir, "args.txt") & "'" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
        Return script
    End Function

    ''' <summary>Waits (up to 10 s) until the file log has n lines.</summary>
    Public Sub WaitLines(ByVal log As String, ByVal n As Integer)
        Dim wait = Diagnostics.Stopwatch.StartNew()
        Do Until File.Exists(log) AndAlso File.ReadAllLines(log).Length >= n OrElse wait.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Closes the window (answering what it shows) and disposes it.</summary>
    Public Sub Close(ByVal f As Form)
        Modal.Run(Sub() f.Close())
        f.Dispose()
    End Sub

    ''' <summary>Answers the island dialog (Dialog4kaku) with "Outside only".</summary>
    Public Sub OutsideOnly(ByVal d As Form)
        CType(d, Dialog4kaku).RbtnSoto.Checked = True
        CType(d, Dialog4kaku).OK_Button.PerformClick()
    End Sub

    ''' <summary>The grid's rows (not the new row) as text, the cell values separated by spaces.</summary>
    Public Function GridRows(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

    ''' <summary>
    ''' For each row's block ("(----  NO n  ----)") of an NC file: X min, X max, Y min, Y max of its
    ''' cutting moves (G01, and G03 along its arc) and their lowest Z, rounded to 3 decimals.
    ''' </summary>
    Public Function Blocks(ByVal file As String) As List(Of Double())
        Dim res As New List(Of Double()), b As Double() = Nothing
        Dim x, y, z As Double
        Dim add = Sub(px As Double, py As Double, pz As Double)
                      b(0) = Math.Min(b(0), px) : b(1) = Math.Max(b(1), px)
                      b(2) = Math.Min(b(2), py) : b(3) = Math.Max(b(3), py) : b(4) = Math.Min(b(4), pz)
                  End Sub
        For Each l As String In IO.File.ReadAllLines(file)
            If l.StartsWith("(----  NO") Then b = {Double.MaxValue, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue} : res.Add(b)
            ' Comments, and dwells (whose X is a time), move nothing.
            If l.StartsWith("(") OrElse l.StartsWith("G04") Then Continue For
            Dim w As New Dictionary(Of String, Double) From {{"X", x}, {"Y", y}, {"Z", z}, {"I", 0}, {"J", 0}}
            For Each m As Match In Regex.Matches(l, "([XYZIJ])(-?[0-9.]+)")
                w(m.Groups(1).Value) = Double.Parse(m.Groups(2).Value, CultureInfo.InvariantCulture)
            Next
            If b IsNot Nothing AndAlso l.Contains("G03") Then
                ' Counter-clockwise about X+I Y+J from the start to the end point (all round if they are
                ' the same): its start, and each quarter point (+X, +Y, -X, -Y of the centre) it passes
                ' between them (not at them: the radius from the rounded I J is a little off).
                Dim cx As Double = x + w("I"), cy As Double = y + w("J"), r As Double = Math.Sqrt(w("I") ^ 2 + w("J") ^ 2)
                Dim a0 As Double = Math.Atan2(y - cy, x - cx), sweep As Double = Math.Atan2(w("Y") - cy, w("X") - cx) - a0
                If sweep <= 0 Then sweep += 2 * Math.PI
                add(x, y, w("Z"))
                Dim h As Double = Math.PI / 2
                For q As Integer = CInt(Math.Floor(a0 / h + 0.000000001)) + 1 To CInt(Math.Ceiling((a0 + sweep) / h - 0.000000001)) - 1
                    Dim k As Integer = ((q Mod 4) + 4) Mod 4
                    add(cx + r * {1, 0, -1, 0}(k), cy + r * {0, 1, 0, -1}(k), w("Z"))
                Next
            End If
            x = w("X") : y = w("Y") : z = w("Z")
            If b IsNot Nothing AndAlso (l.Contains("G01") OrElse l.Contains("G03")) Then add(x, y, z)
        Next
        Return res.Select(Function(e) e.Select(Function(v) Math.Round(v, 3)).ToArray()).ToList()
    End Function

End Module
