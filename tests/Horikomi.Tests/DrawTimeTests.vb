''' <summary>Drawing and timing an NC file (the RECTANGLE draw and time buttons, Display NC data), and the block reader they share.</summary>
Public Class DrawTimeTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder for this class's NC files, deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("drawtime")

    Public Sub New()
        ' Drawing writes File9 into Curdr, so it is cleaned along with the settings files.
        Clean("Shikaku.ini", "ShikakuData.ini", "File9")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean("Shikaku.ini", "ShikakuData.ini", "File9")
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>RECTANGLE at X10 Y5 Z0: width 30, length 20, corner R8, tool 10; Start writes r.nc, f.nc, c.nc.</summary>
    Private Function Rectangle() As FormSikakuana
        Dim f As New FormSikakuana
        Modal.Run(Sub() f.Show())
        ' Boxes and values are paired by index, so both arrays must keep the same order and the
        ' same length, 22.
        Dim boxes = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2, f.txtZrapid,
                     f.txtZFeed, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtCornerR, f.txtDir, f.txtFile, f.txtFile2, f.txtFile3}
        Dim values = {"10", "1", "2", "300", "1000", "2", "1", "200", "1200", "50", "100", "2", "1", "4", "4", "30", "20", "8", Dir, "r.nc", "f.nc", "c.nc"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.RbnDeepNo.Checked = True
        ' Clear drops any rows restored from the settings, leaving X10 Y5 Z0 as the only row.
        f.DataGridView1.Rows.Clear()
        f.DataGridView1.Rows.Add(10.0, 5.0, 0.0, 0.0)
        ' Start writes r.nc, f.nc and c.nc into Dir.
        Modal.Run(Sub() f.btnExe.PerformClick())
        Return f
    End Function

    Private Function Nc(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim p As String = Path.Combine(Dir, name)
        File.WriteAllLines(p, lines)
        Return p
    End Function

    Private Shared Function Graphs(ByVal seen As List(Of Modal.Seen)) As Integer
        ' Counts the graph windows among all the windows seen during one Modal.Run.
        Return seen.Where(Function(s) TypeOf s.Window Is FormGraphCircle).Count()
    End Function

    <Fact>
    Public Sub NcplotCKeepsTheMovesOfEveryKindOfBlock()
        Pmd(3) = 50
        ' CutR gives every move its R when ncplotC gets no radius; the second call below passes
        ' 2.5 instead.
        CutR = 4
        Dim p As String = Nc("a.nc", "%", "(KNOWN FILE)", "G90G92X0Y0Z50.000", "S1000", "F300", "M03",
                             "G00X10.000Y5.000", "G01Z-2.000F100", "G01G41X20.000Y5.000D1",
                             "G03X0.000Y5.000Z-3.000I-10.000J0.000", "M00", "G04P1000", "G01G40X10.000Y5.000", "G00Z50.000", "M02", "%")
        Assert.Equal(0, ncplotC(p))
        Dim m = NcMoves
        ' Six moves: blocks without motion (%, the comment, S, F, M, G04) add none; the G00 blocks
        ' give kind 0, the G01 blocks 1, the G03 block 3.
        Assert.Equal({0, 1, 1, 3, 1, 0}, m.Select(Function(k) k.Kind).ToArray())
        ' The first rapid starts at the position set by G92, X0 Y0 Z50.
        Assert.Equal({0.0, 0.0, 50.0, 10.0, 5.0, 50.0}, {m(0).X1, m(0).Y1, m(0).Z1, m(0).X2, m(0).Y2, m(0).Z2})
        Assert.Equal({20.0, 5.0, 0.0, 5.0, -3.0, 10.0, 5.0}, {m(3).X1, m(3).Y1, m(3).X2, m(3).Y2, m(3).Z2, m(3).Cx, m(3).Cy})
        ' The G40 block keeps the Z -3 left by the arc.
        Assert.Equal({10.0, 5.0, -3.0}, {m(4).X2, m(4).Y2, m(4).Z2})
        Assert.All(m, Sub(k) Assert.Equal(4.0, k.R))
        Assert.Equal(0, ncplotC(p, 2.5))
        Assert.Equal(2.5, NcMoves(0).R)
    End Sub

    <Fact>
    Public Sub NcplotCAndGetNcTimeRefuseWhatTheyCantRead()
        Pmd(3) = 50
        Dim good As String = Nc("g.nc", "G01X1.F100")
        ' Refused in turn: incremental G91, the unknown address Q, an unclosed comment, a block
        ' with no G word, an address with no number, and a file that does not exist.
        For Each bad As String In {Nc("b1.nc", "G91G01X10."), Nc("b2.nc", "G01X10.Q5"), Nc("b3.nc", "G01X1(OPEN"),
                                  Nc("b4.nc", "X10.Y10."), Nc("b5.nc", "G01X"), Path.Combine(Dir, "none.nc")}
            ' Reading the good file first leaves moves in NcMoves, so the Empty check shows that a
            ' refused read clears them; both readers return 1 on refusal and 0 on success.
            Assert.Equal(0, ncplotC(good))
            Assert.Equal(1, ncplotC(bad))
            Assert.Empty(NcMoves)
            Assert.Equal(1, GetNcTime(bad))
        Next
        ' A cutting move with no F can't be timed, but can be drawn.
        Dim nof As String = Nc("n.nc", "G01X10.")
        Assert.Equal(1, GetNcTime(nof))
        Assert.Equal(0, ncplotC(nof))
    End Sub

    <Fact>
    Public Sub GetNcTimeCountsRapidsByTheSlowestAxisAndCutsByTheirLength()
        Pmd(3) = 10
        ' The rapid to X100 Y50 takes 0.1 min on X and 0.5 on Y; the slower one, 0.5, times
        ' G00Hosei 2 gives 1.0.
        FastX = 1000 : FastY = 100 : FastZ = 1000
        G00Hosei = 2 : G01Hosei = 1.5
        Try
            ' Rapid X100 Y50: Y is the slowest, 0.5 min. Cuts at F100: Z 10 mm, X 100 mm, a quarter
            ' circle of R10 (counter-clockwise), and a helical quarter down 10.
            Dim p As String = Nc("t.nc", "%", "G00X100.Y50.", "G01Z0F100", "G01X0", "G03X-10.Y60.I-10.J0",
                                 "G03X-20.Y50.Z-10.I0J-10.", "%")
            Assert.Equal(0, GetNcTime(p))
            ' A quarter circle of R10 is 2π·10/4 = 5π; the helical quarter adds its 10 of descent
            ' as the other side of a right triangle, and the total of about 144.3 mm at F100 is
            ' 1.443 min, times G01Hosei 1.5.
            Dim h As Double = Math.PI * 5
            Assert.Equal((10 + 100 + h + Math.Sqrt(h * h + 100)) / 100 * 1.5, CutTime, 6)
            Assert.Equal(0.5 * 2, RapidTime, 6)
            FastY = 1000
            Assert.Equal(0, GetNcTime(p))
            ' With Y now as fast as X, X's 0.1 min is the slowest, times 2.
            Assert.Equal(0.1 * 2, RapidTime, 6)
        Finally
            ' Puts the rates back to 10000 and the factors to 1, so that later tests which time
            ' files are not affected.
            FastX = 10000 : FastY = 10000 : FastZ = 10000
            G00Hosei = 1 : G01Hosei = 1
        End Try
    End Sub

    <Fact>
    Public Sub RectangleDrawButtonsShowThePocketPath()
        Dim f = Rectangle()
        For Each b In {f.BtnDisp, f.btnKakunin, f.BtnDisp2}
            ' Each draw button opens exactly one graph window.
            Assert.Equal(1, Graphs(Modal.Run(Sub() b.PerformClick())))
        Next
        ' The finishing path (programmed on the wall, G41) spans the pocket X -5..25, Y -5..15;
        ' its corner arcs turn about the corners' centres, the entry and exit arcs about X10 Y9.
        Dim cut = NcMoves.Where(Function(m) m.Kind <> 0).ToList()
        ' NcMoves holds the moves of the last file drawn.
        Assert.Equal({-5.0, 25.0, -5.0, 15.0}, {cut.Min(Function(m) m.X2), cut.Max(Function(m) m.X2), cut.Min(Function(m) m.Y2), cut.Max(Function(m) m.Y2)})
        ' Centres are rounded to 3 places before Distinct so that float noise does not split one
        ' centre in two; corner R8 in the pocket X -5..25, Y -5..15 puts the corner centres 8 in
        ' from each side, at X 3 and 17 and Y 3 and 7.
        Dim centres = cut.Where(Function(m) m.Kind = 3).Select(Function(m) (Math.Round(m.Cx, 3), Math.Round(m.Cy, 3))).Distinct().ToList()
        Assert.Equal({(10.0, 9.0), (3.0, 7.0), (3.0, 3.0), (17.0, 3.0), (17.0, 7.0)}, centres)
        ' R is half the tool diameter 10 on every move.
        Assert.All(NcMoves, Sub(m) Assert.Equal(5.0, m.R))
        Assert.Contains("1014", File.ReadAllLines(Path.Combine(Curdr, "File9")))
        ' A block it can't read: the window's message and no drawing.
        File.AppendAllText(Path.Combine(Dir, "f.nc"), "G91X1." & vbCrLf)
        ' The appended incremental block makes the whole file unreadable, as in the refusal test
        ' above.
        Dim seen = Modal.Run(Sub() f.BtnDisp2.PerformClick())
        Assert.Equal({"エラーがあるので描画できません。"}, Modal.Messages(seen))
        Assert.Equal(0, Graphs(seen))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub RectangleTimeButtonShowsTheTimeOfItsFile()
        Dim f = Rectangle()
        ' Replaces Start's roughing file with one cut of 100 mm at F100: 1 min, times G01Hosei
        ' 1.5, shows as 0:01:30, with no rapid time.
        Nc("r.nc", "%", "G01X100.F100", "%")
        G01Hosei = 1.5
        Dim shown As New List(Of String)
        Try
            Modal.Run(Sub() f.BtnTimeA.PerformClick(),
                      Sub(w)
                          Dim t = DirectCast(w, FormNcTime)
                          shown.AddRange({t.LblFile.Text, t.LblCut.Text, t.LblRapid.Text, t.LblTotal.Text})
                          w.Close()
                      End Sub)
        Finally
            ' Restores the factor so that later timing tests are not affected.
            G01Hosei = 1
        End Try
        Assert.Equal({"r.nc", "0:01:30", "0:00:00", "0:01:30"}, shown)
        ' A file it can't understand: the window's message and no time window.
        Nc("r.nc", "G01X100.F100(")
        ' An unclosed comment, which the reader refuses.
        Dim seen = Modal.Run(Sub() f.BtnTimeA.PerformClick())
        Assert.Equal({"エラーがあるので実行できません。"}, Modal.Messages(seen))
        ' The message is the only window: no time window opens.
        Assert.Equal(1, seen.Count)
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub NcDispDrawsTwoFilesTogether()
        Pmd(3) = 0
        Dim a As String = Nc("a.nc", "G01X10.F100")
        Dim b As String = Nc("b.nc", "G00X0Y20.", "G01X30.F100")
        Dim kinds As New List(Of Integer)
        Using d As New FormNCdisp
            Modal.Run(Sub() d.Show())
            ' Both names typed in the file dialog's name box, as its Multiselect takes them.
            Modal.Run(Sub() d.btnAdd.PerformClick(), Modal.ChooseFile(d.OpenFileDialog1, """" & a & """ """ & b & """"))
            ' The list keeps the files in the order the names were typed.
            Assert.Equal({a, b}, d.ListBox1.Items.Cast(Of String)())
            Dim seen = Modal.Run(Sub() d.btnDisp.PerformClick(), Sub(w)
                                                                     ' NcMoves is read while the graph window is still
                                                                     ' open, and then the window is closed.
                                                                     kinds.AddRange(NcMoves.Select(Function(m) m.Kind))
                                                                     w.Close()
                                                                 End Sub)
            Assert.Equal(1, Graphs(seen))
            ' The moves of the two files follow each other in list order: a's cut, then b's rapid
            ' and cut.
            Assert.Equal({1, 0, 1}, kinds)
            Modal.Run(Sub() d.Close())
        End Using
    End Sub

End Class
