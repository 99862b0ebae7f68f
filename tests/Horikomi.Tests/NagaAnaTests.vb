''' <summary>The LONG HOLE window's jobs, through the real FormNagaAna.</summary>
Public Class NagaAnaTests
    Implements IDisposable

    ''' <summary>
    ''' Folder from NewDir that receives the NC and data files; Dispose deletes it with all its
    ''' contents.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("nagaana")

    Public Sub New()
        ' The window's two ini files are cleaned before and after each test, so no test opens the
        ' window on state saved by another.
        Clean("Nagaana.ini", "NagaanaData.ini")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean("Nagaana.ini", "NagaanaData.ini")
        Directory.Delete(Dir, True)
    End Sub

    ' Opens the window and fills it: a long hole 40 long (width entry) and 10 across (length
    ' entry, ends of R 5), tool 8, approach R 5 - 1, roughing 4.8 deep, finishing 5, and the rows.
    Private Function Open(ByVal ParamArray rows As Double()()) As FormNagaAna
        Dim f As New FormNagaAna
        Modal.Run(Sub() f.Show())
        ' Values pair by position with the boxes on the next line. txtRr 1 is the R 5 - 1 of the
        ' comment above. txtRH 4.8 and txtFH 5 are the depths that appear in the blocks as -4.8
        ' and -5.
        Dim v As String() = {"8", "1", "2", "300", "1200", "2", "1", "200", "1500", "50", "100", "1", "1", "4.8", "5", "40", "10", "R.nc", "F.nc", "C.nc"}
        Dim boxes As TextBox() = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2,
            f.txtZrapid, f.txtZFeed, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtFile, f.txtFile2, f.txtFile3}
        For i As Integer = 0 To v.Length - 1
            boxes(i).Text = v(i)
        Next
        ' The output folder is set apart from the list, so all three files land in Dir.
        f.txtDir.Text = Dir
        For Each r As Double() In rows
            ' Each row is X, Y, Z and angle, in the order that GridRows joins them.
            f.DataGridView1.Rows.Add(r(0), r(1), r(2), r(3))
        Next
        Return f
    End Function

    Private Function Text(ByVal name As String) As String
        ' Joins the lines with a bar so that Contains can require consecutive lines; for example,
        ' S1200|F300|M03 must be three lines in a row.
        Return String.Join("|", File.ReadAllLines(Path.Combine(Dir, name)))
    End Function

    Private Sub AssertBlock(ByVal expected As Double(), ByVal actual As Double())
        ' Compares the first five values of a block within 0.01. The tests pass them as X from, X
        ' to, Y from, Y to and depth.
        For i As Integer = 0 To 4
            Assert.InRange(actual(i), expected(i) - 0.01, expected(i) + 0.01)
        Next
    End Sub

    <Fact>
    Public Sub ClosingSavesTheEntriesAndGridAndOpeningRestoresThemInEnglish()
        ' Two rows and six radio buttons are set, so their state has to come back from the saved
        ' files.
        Dim f = Open({10, 20, 0, 0}, {1.5, -3, -2, 90})
        For Each r As RadioButton In {f.RdoBtnYes, f.rbnUnit1000, f.rbnG01, f.rbnNC, f.rbnHerical, f.rbnLeft}
            r.Checked = True
        Next
        Close(f)
        ' Only the line count of Nagaana.ini is fixed here; the entries and grid are checked after
        ' reopening.
        Assert.Equal(27, File.ReadAllLines(Path.Combine(Curdr, "Nagaana.ini")).Length)
        ' Set before the second window loads, so its captions come up in English.
        English = True
        Dim g As New FormNagaAna
        ' Restoring the saved state must raise no message.
        Assert.Empty(Modal.Run(Sub() g.Show()))
        Assert.Equal({"8", "40", "10", "4.8", Dir, "C.nc"}, {g.txtDia.Text, g.txtYoko.Text, g.txtTate.Text, g.txtRH.Text, g.txtDir.Text, g.txtFile3.Text})
        Assert.True(g.RdoBtnYes.Checked And g.rbnUnit1000.Checked And g.rbnG01.Checked And g.rbnNC.Checked And g.rbnHerical.Checked And g.rbnLeft.Checked)
        Assert.Equal({"10 20 0 0", "1.5 -3 -2 90"}, GridRows(g.DataGridView1))
        Assert.Equal({"LONG HOLE (OFFSET G41)", "START", "Angle"}, {g.Text, g.btnExe.Text, g.DataGridView1.Columns(3).HeaderText})
        Close(g)
    End Sub

    <Fact>
    Public Sub FolderButtonPutsTheChosenFolderIntoTheBox()
        Dim f = Open()
        ' The box is emptied so that the folder can only come from the dialog.
        f.txtDir.Text = ""
        ' ChooseFolder sets SelectedPath and answers OK on the modal folder dialog.
        Modal.Run(Sub() f.btnSelect.PerformClick(), Modal.ChooseFolder(f.FolderBrowserDialog1, Dir))
        Assert.Equal(Dir, f.txtDir.Text)
        Close(f)
    End Sub

    <Fact>
    Public Sub StartWritesTheThreeFilesOneBlockPerRowTurnedByTheAngle()
        Dim f = Open({10, 20, 0, 0}, {50, -10, -2, 90})
        ' The row count and then the completion message; any other box would also appear in seen.
        Dim seen = Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick()))
        Assert.Equal({"データは 2 行です。", "完了！"}, seen)
        ' Row 1: X 10 +- 20, Y 20 +- 5; row 2 turned by 90: X 50 +- 5, Y -10 +- 20.
        For Each c In {({"R.nc", "-4.8"}), ({"F.nc", "-5"}), ({"C.nc", "0"})}
            Dim b = Blocks(Path.Combine(Dir, c(0)))
            Assert.Equal(2, b.Count)
            ' Row 1: X 10 - 20 = -10 to 30, Y 20 - 5 = 15 to 25.
            AssertBlock({-10, 30, 15, 25, CDbl(c(1))}, b(0))
            ' Row 2 is turned by 90, which swaps the spans: X 50 - 5 = 45 to 55, Y -10 - 20 = -30
            ' to 10.
            AssertBlock({45, 55, -30, 10, CDbl(c(1)) - 2}, b(1))
        Next
        ' Tool 8 and offset D1 come from txtDia and txtD, and the rapid height 50 from txtZrapid;
        ' the finishing file uses D2 from txtD2.
        Assert.Contains("(TOOL 8.00 PAI  D1)|(RAPID MOVE Z HEIGHT 50.00)", Text("R.nc"))
        ' Spindle 1200 and feed 300 come from txtSpeed and txtFeed; finishing uses 1500 and 200
        ' from the second pair of boxes.
        Assert.Contains("S1200|F300|M03", Text("R.nc"))
        Assert.Contains("(TOOL 8.00 PAI  D2)", Text("F.nc"))
        Assert.Contains("S1500|F200|M03", Text("F.nc"))
        Close(f)
    End Sub

    <Fact>
    Public Sub HelicalCutFromTheCentreOrTheLeftEndStaysInTheHoleAndOverwriteAsksFirst()
        Dim f = Open({10, 20, 0, 0}, {50, -10, -2, 90})
        ' Helical cutting must leave the same bounds for both start points.
        f.rbnHerical.Checked = True
        For Each start As RadioButton In {f.rbnCnt, f.rbnLeft}
            start.Checked = True
            Modal.Run(Sub() f.btnExe.PerformClick())
            For Each c In {({"R.nc", "-4.8"}), ({"F.nc", "-5"}), ({"C.nc", "0"})}
                Dim b = Blocks(Path.Combine(Dir, c(0)))
                AssertBlock({-10, 30, 15, 25, CDbl(c(1))}, b(0))
                AssertBlock({45, 55, -30, 10, CDbl(c(1)) - 2}, b(1))
            Next
            ' The roughing header names the start point, which is the only checked difference
            ' between the two runs.
            Assert.Contains(If(start Is f.rbnLeft, "(HERICAL CUT - START LEFT EDGE)|", "(HERICAL CUT - START CENTER)|"), Text("R.nc"))
        Next
        ' A marker file stands where R.nc would be written; answering Cancel to the overwrite
        ' question must keep it.
        File.WriteAllText(Path.Combine(Dir, "R.nc"), "kept")
        ' MessageAnswer holds for every box in this Run and returns to OK when Run ends. The
        ' row-count box is also answered Cancel, yet the overwrite question still follows.
        Modal.MessageAnswer = DialogResult.Cancel
        Dim seen = Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick()))
        Assert.Equal({"データは 2 行です。", "ファイル名が既に存在します。上書きしますか？"}, seen)
        Assert.Equal("kept", Text("R.nc"))
        Close(f)
    End Sub

    <Fact>
    Public Sub StartWithAWrongEntrySaysWhichAndWritesNothing()
        Dim f = Open({10, 20, 0, 0})
        ' With G01 chosen, an empty txtZFeed is reported rather than ignored.
        f.rbnG01.Checked = True
        For Each c As String() In {
                ({"txtDia", "", "空白のデータがあります。水色以外の空白部分を入力してください。"}),
                ({"txtDia", "-8", "直径が入っていないか、マイナス値が入っています。"}),
                ({"txtPitch", "-2", "切込ピッチが０かマイナスです。"}),
                ({"txtSpeed", "-1200", "オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。"}),
                ({"txtKaisu", "-1", "切削回数が０かマイナスです。"}),
                ({"txtFeed2", "-200", "仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。"}),
                ({"txtZrapid", "-50", "早送り高さに、マイナス値が入っています。"}),
                ({"txtZFchange", "-1", "切削送り高さに、マイナス値が入っています。"}),
                ({"txtRr", "-1", "コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。"}),
                ({"txtRr", "2", "工具径がアプローチ円弧より大きいです。 "}),
                ({"txtYoko", "-40", "横幅、縦幅に０か、マイナス値が入っています。"}),
                ({"txtYoko", "10", "横幅が縦幅より短いです。"}),
                ({"txtRH", "-4.8", "荒取り高さが０か、マイナス値が入っています。"}),
                ({"txtZFeed", "", "Ｇ０１が選択されているので、送り速度を入れてください。"}),
                ({"txtZFeed", "-100", "Ｚの下降の送り速度が０かマイナスです。"}),
                ({"txtFile2", "", "ディレクトリまたはファイル名がありません。"})}
            ' Each case changes one box, expects its single message, and restores the old text, so
            ' every case fails on its own entry only.
            Dim box = f.Controls.Find(c(0), True)(0), old As String = box.Text
            box.Text = c(1)
            Assert.Equal({c(2)}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            box.Text = old
        Next
        ' No refused Start wrote a file.
        Assert.Empty(Directory.GetFiles(Dir))
        Close(f)
    End Sub

    <Fact>
    Public Sub AWideHoleAsksTheIslandDialogWhichKeepsAWrongWidthAndCancelStops()
        Dim f = Open({10, 20, 0, 0})
        ' A length of 20 against tool 8 makes Start first ask the island dialog Dialog4kaku.
        f.txtTate.Text = "20"
        f.rbnLeft.Checked = True
        ' Cancel on the dialog stops generation with one more message box, and no file is written.
        Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), Sub(d) CType(d, Dialog4kaku).Cancel_Button.PerformClick())
        Assert.Equal({"加工方法の選択", "ＮＣデータの作成を中止します。"}, seen.Select(Function(s) s.Text))
        Assert.Empty(Directory.GetFiles(Dir))
        Dim stayed As Boolean
        seen = Modal.Run(Sub() f.btnExe.PerformClick(),
            Sub(d)
                Dim k = CType(d, Dialog4kaku)
                k.RbtnAll.Checked = True : k.RBtnCutAll.Checked = True
                k.txtStdHaba.Text = "4" : k.txtMaxHaba.Text = "6"
                ' The message allows widths from the tool 8 up to twice it, 16, so 20 is refused
                ' and the dialog stays open.
                k.txt1stHaba.Text = "20"
                k.OK_Button.PerformClick()
                ' Read between the two clicks, while the dialog is still shown; Modal's timer
                ' answered the message box that the first click raised.
                stayed = k.Visible
                ' 12 lies between 8 and 16 and is accepted.
                k.txt1stHaba.Text = "12"
                k.OK_Button.PerformClick()
            End Sub)
        Assert.True(stayed)
        Assert.Equal({"掘り込み幅は、工具径以上で、工具径の２倍以下にして下さい。", "データは 1 行です。", "完了！"}, Modal.Messages(seen))
        ' The 20 wide hole is cut as a 12 wide slot (the first width) inside, then the outline.
        For Each n As String In {"R.nc", "F.nc", "C.nc"}
            ' Inner slot: length 12, width 40 - (20 - 12) = 32, corner 12 / 2 = 6. The outline is
            ' 40 by 20 with corner 10.
            Assert.Contains("(WIDTH 32.000  LENGTH 12.000  CORNER 6.000 R)", Text(n))
            Assert.Contains("(WIDTH 40.000  LENGTH 20.000  CORNER 10.000 R)", Text(n))
            ' One row centred at 10, 20: X 10 ± 20 and Y 20 ± 10.
            AssertBlock({-10, 30, 10, 30, If(n = "R.nc", -4.8, If(n = "F.nc", -5, 0))}, Blocks(Path.Combine(Dir, n))(0))
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub DrawButtonsShowTheGraphAfterStartAndNameAMissingOrBadFile()
        Dim f = Open({10, 20, 0, 0}, {50, -10, -2, 90})
        Dim seen As New List(Of String)
        ' Before Start, each button names its own missing file.
        For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
            seen.AddRange(Modal.Messages(Modal.Run(Sub() b.PerformClick())))
        Next
        Assert.Equal({"荒取りファイル名が存在しません。", "仕上げファイル名が存在しません。", "確認ファイル名が存在しません。"}, seen)
        Modal.Run(Sub() f.btnExe.PerformClick())
        For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
            ' After Start, each button opens one FormGraphCircle as its only modal window.
            Assert.IsType(Of FormGraphCircle)(Assert.Single(Modal.Run(Sub() b.PerformClick())).Window)
        Next
        ' The outline of both holes: a start circle and the outline at Z and at the depth each.
        Dim outline = File.ReadAllLines(Path.Combine(Curdr, "File9"))
        ' Only the number of each of the three marker lines is checked, not where they stand.
        Assert.Equal({2, 8, 8}, {"1014", "1011", "-9988"}.Select(Function(c) outline.Count(Function(l) l = c)))
        ' A G91 line appended to F.nc must make drawing refuse with one message.
        File.AppendAllText(Path.Combine(Dir, "F.nc"), "G91X1." & vbLf)
        Assert.Equal({"エラーがあるので描画できません。"}, Modal.Messages(Modal.Run(Sub() f.BtnDisp2.PerformClick())))
        Close(f)
    End Sub

    <Fact>
    Public Sub TimeButtonsShowTheTimeOfTheRoughingAndFinishingFiles()
        Dim f = Open({10, 20, 0, 0})
        Dim seen As New List(Of String)
        For Each b As Button In {f.BtnTimeA, f.BtnTimeS}
            seen.AddRange(Modal.Messages(Modal.Run(Sub() b.PerformClick())))
        Next
        Assert.Equal({"荒取りＮＣファイル名が存在しません。", "仕上ＮＣファイル名が存在しません。"}, seen)
        Modal.Run(Sub() f.btnExe.PerformClick())
        For Each c In {({f.BtnTimeA, "R.nc"}), ({f.BtnTimeS, "F.nc"})}
            ' Each time button opens one FormNcTime that shows the file it timed; a non-zero cut
            ' time shows the file was read.
            Dim t = DirectCast(Assert.Single(Modal.Run(Sub() CType(c(0), Button).PerformClick())).Window, FormNcTime)
            Assert.Equal(c(1), t.LblFile.Text)
            Assert.NotEqual("0:00:00", t.LblCut.Text)
        Next
        Close(f)
    End Sub

    <Fact>
    Public Sub ReadTakesPlainNumbersAndNcWordsWithTheUnitAndSkipsEmptyLines()
        Dim f = Open()
        Dim plain = Path.Combine(Dir, "plain.txt"), nc = Path.Combine(Dir, "nc.txt")
        File.WriteAllLines(plain, {"1250 2.5 -300 45.", "", "(comment)", "10. 20. 0 0"})
        File.WriteAllLines(nc, {"%", "(X1 Y2)", "G00X12500Y-3000Z0", "", "G01 X1.5 Y2. Z-1000 A90."})
        ' With plain numbers and unit 100, whole numbers are divided: 1250 gives 12.5 and -300
        ' gives -3, while 2.5 and 45. keep their point. Empty and comment lines are skipped,
        ' giving 2 rows.
        f.rbnNoNC.Checked = True : f.rbnUnit100.Checked = True
        Assert.Equal({"2 件読み込みました。"}, Modal.Messages(Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, plain))))
        ' With NC words and unit 1000, X12500 gives 12.5, Y-3000 gives -3 and Z-1000 gives -1,
        ' while X1.5 and A90. keep their point. A missing A gives 0, and the % and comment lines
        ' give no row.
        f.rbnNC.Checked = True : f.rbnUnit1000.Checked = True
        Assert.Equal({"2 件読み込みました。"}, Modal.Messages(Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, nc))))
        ' Read appends to the grid, so the rows of both files follow in order.
        Assert.Equal({"12.5 2.5 -3 45", "10 20 0 0", "12.5 -3 0 0", "1.5 2 -1 90"}, GridRows(f.DataGridView1))
        Close(f)
    End Sub

    <Fact>
    Public Sub WriteGivesAFileThatReadsBackTheSameRows()
        Dim f = Open({10, 20, -2, 0}, {1.5, -3.25, 0, 90})
        Dim data = Path.Combine(Dir, "grid.txt")
        Modal.Run(Sub() f.btnWrite.PerformClick(), Modal.ChooseFile(f.SaveFileDialog1, data))
        f.btnClear.PerformClick()
        ' Reading plain numbers with unit 1 returns the values as written, -3.25 included.
        f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
        Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, data))
        Assert.Equal({"10 20 -2 0", "1.5 -3.25 0 90"}, GridRows(f.DataGridView1))
        Close(f)
    End Sub

    <Fact>
    Public Sub InputPutsZAndAIntoEveryRowAndBothEmptySaysThereIsNoValue()
        Dim f = Open({10, 20, 0, 0}, {50, -10, -2, 90})
        f.TextZ.Text = "-3"
        ' Z alone fills every row and reports the row count.
        Assert.Equal({"データは 2 行です。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        f.TextZ.Text = "" : f.TextA.Text = "45"
        ' With Z empty, only A changes, so Z keeps the -3 of the first click.
        Modal.Run(Sub() f.btnInputZ.PerformClick())
        Assert.Equal({"10 20 -3 45", "50 -10 -3 45"}, GridRows(f.DataGridView1))
        f.TextA.Text = ""
        Assert.Equal({"入力する値がありません。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        Close(f)
    End Sub

    <Fact>
    Public Sub InsertPutsARowAboveTheCurrentOneAndClearEmptiesTheGrid()
        Dim f = Open({10, 20, 0, 0}, {50, -10, -2, 90})
        ' With the current cell in the second row, the new row goes between the two.
        f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
        f.btnInsert.PerformClick()
        ' The inserted row holds 0 in X and empty Y, Z and angle.
        Assert.Equal({"10 20 0 0", "0   ", "50 -10 -2 90"}, GridRows(f.DataGridView1))
        f.btnClear.PerformClick()
        Assert.Empty(GridRows(f.DataGridView1))
        Close(f)
    End Sub

    <Fact>
    Public Sub EditButtonsStartTheEditorWithTheFilePath()
        Dim f = Open()
        ' The global editor is kept so that the finally block can restore it.
        Dim args = Path.Combine(Dir, "args.txt"), editor = UseEditor
        UseEditor = FakeEditor(Dir)
        Try
            For Each b As Button In {f.btnEditR, f.btnEditF, f.btnEditC}
                b.PerformClick()
            Next
            ' Waits until the three started editors have written their lines.
            WaitLines(args, 3)
            ' Sorted because the three editor processes may write in any order; each gets the
            ' folder and the file name joined by a backslash.
            Assert.Equal({Dir & "\C.nc", Dir & "\F.nc", Dir & "\R.nc"}, File.ReadAllLines(args).OrderBy(Function(l) l).ToArray())
        Finally
            UseEditor = editor
        End Try
        Close(f)
    End Sub

    <Fact>
    Public Sub CancelClosesTheWindow()
        Dim f = Open()
        ' Cancel disposes the window and still writes Nagaana.ini, so no Close is needed
        ' afterwards.
        Modal.Run(Sub() f.btnCancel.PerformClick())
        Assert.True(f.IsDisposed)
        Assert.True(File.Exists(Path.Combine(Curdr, "Nagaana.ini")))
    End Sub

End Class
