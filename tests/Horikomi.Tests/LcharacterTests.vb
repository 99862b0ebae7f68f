''' <summary>The L SLOT window's jobs.</summary>
Public Class LcharacterTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder for this class's files, deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("lchar")

    Public Sub New()
        ' Removes L SLOT's settings and grid files and File9, so each test starts without saved
        ' values or an earlier drawing.
        Clean("Lslot.ini", "LslotData.ini", "File9")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean("Lslot.ini", "LslotData.ini", "File9")
        Directory.Delete(Dir, True)
    End Sub

    Private Function Open() As FormLcharacter
        Dim f As New FormLcharacter
        Modal.Run(Sub() f.Show())
        Return f
    End Function

    ' A slot 40 wide (X), 30 long (Y), corner R 6, tool 10, at X10 Y20 and at X50 Y-30 Z-2 turned 90.
    Private Sub Fill(ByVal f As FormLcharacter)
        ' Box and text pairs in one Object array, read two at a time by the loop below.
        Dim v = {f.txtDia, "10", f.txtD, "1", f.txtPitch, "2", f.txtFeed, "300", f.txtSpeed, "2000",
                 f.txtD2, "2", f.txtKaisu, "1", f.txtFeed2, "200", f.txtSpeed2, "2500", f.txtZrapid, "50",
                 f.txtZFchange, "2", f.txtRH, "5", f.txtFH, "5", f.txtYoko, "40", f.txtTate, "30",
                 f.txtCornerR, "6", f.txtAppr, "5", f.txtDir, Dir, f.txtFile, "r.nc", f.txtFile2, "f.nc", f.txtFile3, "c.nc"}
        For i As Integer = 0 To v.Length - 1 Step 2
            CType(v(i), TextBox).Text = CStr(v(i + 1))
        Next
        ' These options are checked again after the window is reopened.
        f.RdoBtnYes.Checked = True
        f.rbnUnit1.Checked = True
        f.rbnNoNC.Checked = True
        f.rbnRapid.Checked = True
        f.DataGridView1.Rows.Clear()
        ' The grid gets strings here; Rows turns every cell into a number.
        f.DataGridView1.Rows.Add("10", "20", "0", "0")
        f.DataGridView1.Rows.Add("50", "-30", "-2", "90")
    End Sub

    Private Function Rows(ByVal f As FormLcharacter) As List(Of String)
        ' The grid's last row is left out, and CDbl turns each cell, string or number, into a
        ' Double, so "10" prints as 10 and an empty (Nothing) cell as 0.
        Return Enumerable.Range(0, f.DataGridView1.RowCount - 1).Select(
            Function(r) String.Join(" ", Enumerable.Range(0, 4).Select(Function(c) CDbl(f.DataGridView1.Item(c, r).Value)))).ToList()
    End Function

    Private Function NcFile(ByVal name As String) As String()
        ' Joins the folder and the name with a backslash, as the window does when it writes the
        ' files.
        Return File.ReadAllLines(Dir & "\" & name)
    End Function

    <Fact>
    Public Sub ClosingSavesAndOpeningRestoresInEnglish()
        Using f = Open()
            Fill(f)
            ' Closing under Modal.Run answers any window shown on closing; Using then disposes the
            ' form.
            Modal.Run(Sub() f.Close())
        End Using
        ' English is read when the window opens, so it is set before the second Open.
        English = True
        Using f = Open()
            Assert.Equal({"10", "1", "40", "30", "6", "5", Dir, "c.nc"},
                         {f.txtDia.Text, f.txtD.Text, f.txtYoko.Text, f.txtTate.Text, f.txtCornerR.Text, f.txtAppr.Text, f.txtDir.Text, f.txtFile3.Text})
            Assert.True(f.RdoBtnYes.Checked And f.rbnUnit1.Checked And f.rbnNoNC.Checked And f.rbnRapid.Checked)
            ' Both rows come back from the saved grid file.
            Assert.Equal({"10 20 0 0", "50 -30 -2 90"}, Rows(f))
            Assert.Equal("L SLOT (OFFSET G41)", f.Text)
            Assert.Equal("START", f.btnExe.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FolderButtonChoosesTheFolder()
        Using f = Open()
            ' The chosen folder goes into txtDir.
            Modal.Run(Sub() f.btnSelect.PerformClick(), Modal.ChooseFolder(f.FolderBrowserDialog1, Dir))
            Assert.Equal(Dir, f.txtDir.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartWritesTheThreeFilesForEveryRow()
        Using f = Open()
            Fill(f)
            ' Start's first window is Dialog4kaku, answered by OutsideOnly; after it come the row
            ' count and the completion message.
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            Assert.IsType(Of Dialog4kaku)(seen(0).Window)
            Assert.Equal({"データは 2 行です。", "完了！"}, Modal.Messages(seen))
            Dim r = NcFile("r.nc"), fi = NcFile("f.nc"), c = NcFile("c.nc")
            Assert.Contains("(TOOL 10.00 PAI  D1)", r)
            ' The speed and feed sit on the ninth and tenth lines of both files.
            Assert.Equal({"S2000", "F300"}, {r(8), r(9)})
            Assert.Contains("(TOOL 10.00 PAI  D2)", fi)
            Assert.Equal({"S2500", "F200"}, {fi(8), fi(9)})
            For Each nc In {r, fi, c}
                ' Each grid row adds one header to each file.
                Assert.Equal(2, nc.Count(Function(l) l.StartsWith("(----  NO ")))
            Next
            ' Three depths (2, 4, 5) a row in roughing, one pass in finishing and check.
            Assert.Equal(6, r.Count(Function(l) l.StartsWith("G01G41")))
            ' Finishing enters once for each row.
            Assert.Equal(2, fi.Count(Function(l) l.StartsWith("G01G41")))
            ' Row 1: the walls X10 (Y50 down to 26) and Y20 (X16 to 50), corner R 6 about X16 Y26.
            Dim row1 = {"G00X55.000Y50.000", "G00Z2.000", "G01Z-5.000", "G01G41X10.000Y50.000D2", "G01X10.000Y26.000",
                        "G03X16.000Y20.000I6.000J0.000", "G01X50.000Y20.000", "G01G40X50.000Y50.000", "G00Z50.000"}
            ' From Z0 the approach goes to 2 above (txtZFchange) and cuts to 5 below (FH), and the
            ' arc from X10 Y26 with I6 J0 turns about X16 Y26.
            Assert.Equal(row1, fi.SkipWhile(Function(l) Not l.StartsWith("G00X55")).Take(9))
            ' Row 2 turned 90 about X50 Y-30.
            Dim row2 = {"G00X20.000Y15.000", "G00Z0.000", "G01Z-7.000", "G01G41X20.000Y-30.000D2", "G01X44.000Y-30.000",
                        "G03X50.000Y-24.000I0.000J6.000", "G01X50.000Y10.000", "G01G40X20.000Y10.000", "G00Z50.000"}
            ' Row 2's Z -2 gives 0 and -7; the wall now lies along Y -30, and the arc from X44
            ' Y-30 with I0 J6 turns about X44 Y-24.
            Assert.Equal(row2, fi.SkipWhile(Function(l) Not l.StartsWith("G00X20")).Take(9))
            ' Row 2's roughing depths are -4, -6 and -7, so -6 comes only from that row.
            Assert.Contains("G01Z-6.000", r)
            ' The check path has the same corner arc as the finishing path.
            Assert.Contains("G03X50.000Y-24.000I0.000J6.000", c)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongEntryOrACancelledIslandWritesNothing()
        Using f = Open()
            ' Each case gives a box, its wrong text and the only message expected; the corner R
            ' case puts R 4 against the 10 mm tool.
            For Each bad In {({f.txtFeed, "", "空白のデータがあります。水色以外の空白部分を入力してください。"}),
                             ({f.txtDia, "-10", "直径が入っていないか、マイナス値が入っています。"}),
                             ({f.txtZrapid, "-1", "早送り高さに、マイナス値が入っています。"}),
                             ({f.txtCornerR, "4", "工具径がコーナーＲより大きい。"}),
                             ({f.txtRH, "0", "荒取り深さが０か、マイナス値が入っています。"})}
                Fill(f)
                CType(bad(0), TextBox).Text = CStr(bad(1))
                Assert.Equal({CStr(bad(2))}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            Next
            ' With valid entries, cancelling Dialog4kaku stops the run with its message.
            Fill(f)
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), Sub(d) CType(d, Dialog4kaku).Cancel_Button.PerformClick())
            Assert.Equal({"ＮＣデータの作成を中止します。"}, Modal.Messages(seen))
            ' No case wrote any file, the cancelled one included.
            Assert.Empty(Directory.GetFiles(Dir))
        End Using
    End Sub

    <Fact>
    Public Sub IslandAllKeepsTheDialogOnAWrongWidthThenCutsInPasses()
        Dim stayed As Boolean
        Using f = Open()
            Fill(f)
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(),
                                 Sub(d)
                                     Dim k = CType(d, Dialog4kaku)
                                     ' A width of 25 with the 10 mm tool is refused: the message
                                     ' comes up and the dialog stays open.
                                     k.txt1stHaba.Text = "25"
                                     k.OK_Button.PerformClick()
                                     ' Visible is read right after the refused OK, before a valid
                                     ' width is given.
                                     stayed = k.Visible
                                     ' 15 is accepted and the run goes on.
                                     k.txt1stHaba.Text = "15"
                                     k.OK_Button.PerformClick()
                                 End Sub)
            Assert.True(stayed)
            Assert.Equal({"掘り込み幅は、工具径以上で、工具径の２倍以下にして下さい。", "データは 2 行です。", "完了！"}, Modal.Messages(seen))
            ' Widths 5 and 8 (StdHi 50, MaxHi 80 of 10) cut the band of 25 in five passes, the
            ' first 20 x 10 and the last the whole 40 x 30.
            For Each nc In {NcFile("r.nc"), NcFile("f.nc"), NcFile("c.nc")}
                Assert.Equal(2, nc.Count(Function(l) l = "(WIDTH 20.000  LENGTH 10.000  CORNER 6.000 R)"))
                Assert.Equal(10, nc.Count(Function(l) l.StartsWith("(WIDTH ")) - 1)
            Next
            Assert.Contains("G01G41X30.000Y50.000D2", NcFile("f.nc"))
            ' Under 1.5 x the tool no island is left: no dialog, and the files are overwritten.
            f.txtYoko.Text = "14"
            ' A width of 14 is under 1.5 × 10 = 15, so no island dialog opens.
            seen = Modal.Run(Sub() f.btnExe.PerformClick())
            ' The files of the run above already exist, so the overwrite question comes between
            ' the two messages.
            Assert.Equal({"データは 2 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, Modal.Messages(seen))
            ' Three windows in all, the three messages, and no Dialog4kaku.
            Assert.Equal(3, seen.Count)
            ' Only one WIDTH line is left: a single pass and no island passes.
            Assert.Equal({"(WIDTH 14.000  LENGTH 30.000  CORNER 6.000 R)"}, NcFile("r.nc").Where(Function(l) l.StartsWith("(WIDTH ")))
            ' A side of 1.5 x the tool with steps up to the tool is one pass, which finishes each row
            ' and retracts as a slot without island does.
            f.txtYoko.Text = "40" : f.txtTate.Text = "15"
            ' Length 15 is exactly 1.5 × 10, so the dialog does open.
            seen = Modal.Run(Sub() f.btnExe.PerformClick(),
                             Sub(d)
                                 Dim k = CType(d, Dialog4kaku)
                                 k.RbtnAll.Checked = True : k.RBtnCutAll.Checked = True
                                 k.txt1stHaba.Text = "10" : k.txtStdHaba.Text = "6" : k.txtMaxHaba.Text = "10"
                                 k.OK_Button.PerformClick()
                             End Sub)
            Assert.Equal("完了！", Modal.Messages(seen).Last())
            ' One retract to the rapid height 50 for each row.
            Assert.Equal(2, NcFile("f.nc").Count(Function(l) l = "G00Z50.000"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadFillsTheGridFromPlainNumbersAndNcWords()
        Using f = Open()
            f.DataGridView1.Rows.Clear()
            ' Plain numbers at unit 100: 10 gives 0.1, 45 gives 0.45 and 1000 gives 10, while
            ' -250.5 and 90. keep their value; the empty and bracketed lines add nothing, so three
            ' rows are read.
            File.WriteAllLines(Dir & "/a.txt", {"10 20 -1 45", "", "(DATA)", "1000 -250.5 0 90.", "5 5 5 5"})
            ' NC words at unit 1000, with spaces between words: X12500 gives 12.5, Y2 gives 0.002
            ' and Z-1000 gives -1, A90. stays 90, and a block with no A gets 0.
            File.WriteAllLines(Dir & "/b.nc", {"%", "(L SLOT)", "G00X12500Y-3000Z0", "G01 X1.5 Y2 Z-1000 A90. F300", "M02"})
            f.rbnUnit100.Checked = True
            f.rbnNoNC.Checked = True
            Dim seen = Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, Dir & "/a.txt"))
            Assert.Equal({"3 件読み込みました。"}, Modal.Messages(seen))
            f.rbnUnit1000.Checked = True
            f.rbnNC.Checked = True
            Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, Dir & "/b.nc"))
            ' Read adds to the grid, so the three text rows come before the two NC rows.
            Assert.Equal({"0.1 0.2 -0.01 0.45", "10 -250.5 0 90", "0.05 0.05 0.05 0.05", "12.5 -3 0 0", "1.5 0.002 -1 90"}, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub WriteGivesAFileThatReadsBackTheSame()
        Using f = Open()
            Fill(f)
            ' A third row with a negative fraction.
            f.DataGridView1.Rows.Add("-7.25", "0", "1", "0")
            Dim before = Rows(f)
            Modal.Run(Sub() f.btnWrite.PerformClick(), Modal.ChooseFile(f.SaveFileDialog1, Dir & "/w.txt"))
            f.btnClear.PerformClick()
            ' Fill chose plain numbers at unit 1, so the written file reads back unscaled.
            Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, Dir & "/w.txt"))
            Assert.Equal(before, Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub InputPutsZIntoEveryRowAndSaysWhenThereIsNoValue()
        Using f = Open()
            Fill(f)
            f.TextZ.Text = "-3"
            Assert.Equal({"データは 2 行です。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
            ' Only Z changes, and the angles stay as they were.
            Assert.Equal({"10 20 -3 0", "50 -30 -3 90"}, Rows(f))
            f.TextZ.Text = ""
            Assert.Equal({"入力する値がありません。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        End Using
    End Sub

    <Fact>
    Public Sub InsertPutsARowAboveTheCurrentOneAndClearEmpties()
        Using f = Open()
            Fill(f)
            ' The current cell is in row 1, the second data row.
            f.DataGridView1.CurrentCell = f.DataGridView1.Item(0, 1)
            f.btnInsert.PerformClick()
            ' The new row sits above the current one; Rows shows its cells as 0 through CDbl.
            Assert.Equal({"10 20 0 0", "0 0 0 0", "50 -30 -2 90"}, Rows(f))
            f.btnClear.PerformClick()
            Assert.Empty(Rows(f))
        End Using
    End Sub

    <Fact>
    Public Sub EditButtonsStartTheEditorWithTheFile()
        Dim old = UseEditor
        UseEditor = FakeEditor(Dir)
        Try
            Using f = Open()
                Fill(f)
                ' The three clicks go out without waiting, and the editor processes may write in
                ' any order, so the lines are sorted before the check.
                f.btnEditR.PerformClick()
                f.btnEditF.PerformClick()
                f.btnEditC.PerformClick()
            End Using
            ' Waits until all three editor processes have written their line.
            WaitLines(Dir & "/args.txt", 3)
            Assert.Equal({Dir & "\c.nc", Dir & "\f.nc", Dir & "\r.nc"}, File.ReadAllLines(Dir & "/args.txt").OrderBy(Function(l) l))
        Finally
            UseEditor = old
        End Try
    End Sub

    <Fact>
    Public Sub CancelClosesTheWindow()
        Dim f = Open()
        Modal.Run(Sub() f.btnCancel.PerformClick())
        ' Cancel closes and disposes the window.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub DrawButtonsShowThePathsAfterStart()
        Using f = Open()
            Fill(f)
            ' Start has to run first so that there are files to draw.
            Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            For Each b In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                ' Each draw button opens exactly one window, the graph.
                Assert.IsType(Of FormGraphCircle)(Assert.Single(Modal.Run(Sub() b.PerformClick())).Window)
            Next
            ' The check path turns about each row's corner centre; File9 holds each row's corner at Z and at depth.
            Dim centres = NcMoves.Where(Function(m) m.Kind = 3).Select(Function(m) (Math.Round(m.Cx, 3), Math.Round(m.Cy, 3)))
            ' NcMoves holds the check path, whose arcs turn about X16 Y26 and X44 Y-24, the same
            ' centres as in the finishing rows.
            Assert.Equal({(16.0, 26.0), (44.0, -24.0)}, centres)
            Assert.Equal(4, File.ReadAllLines(Path.Combine(Curdr, "File9")).Count(Function(l) l = "-9988"))
            ' An incremental block makes the check file unreadable.
            File.AppendAllText(Dir & "\c.nc", "G91X1." & vbCrLf)
            Assert.Equal({"エラーがあるので描画できません。"}, Modal.Messages(Modal.Run(Sub() f.btnKakunin.PerformClick())))
            ' A roughing file name that does not exist gives the message instead of a drawing.
            f.txtFile.Text = "none.nc"
            Assert.Equal({"荒取りファイル名が存在しません。"}, Modal.Messages(Modal.Run(Sub() f.BtnDisp.PerformClick())))
        End Using
    End Sub

    <Fact>
    Public Sub TimeButtonsShowTheTimeOfTheirFile()
        Dim shown As New List(Of String)
        Using f = Open()
            Fill(f)
            Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            ' The finishing file becomes one 100 mm cut at F100, which takes exactly 1 min.
            File.WriteAllLines(Dir & "\f.nc", {"G01X100.F100"})
            For Each b In {f.BtnTimeA, f.BtnTimeS}
                Modal.Run(Sub() b.PerformClick(), Sub(w)
                                                      shown.AddRange({CType(w, FormNcTime).LblFile.Text, CType(w, FormNcTime).LblCut.Text})
                                                      w.Close()
                                                  End Sub)
            Next
            f.txtDia.Text = "ten"
            ' A diameter that is not a number stops the time button with its message.
            Assert.Equal({"数値を入力してください。"}, Modal.Messages(Modal.Run(Sub() f.BtnTimeA.PerformClick())))
        End Using
        ' shown holds the file name and the cut time for each button; r.nc's time comes from
        ' Start's own file, so it is only checked to be non-zero.
        Assert.Equal({"r.nc", "f.nc", "0:01:00"}, {shown(0), shown(2), shown(3)})
        Assert.NotEqual("0:00:00", shown(1))
    End Sub

End Class
