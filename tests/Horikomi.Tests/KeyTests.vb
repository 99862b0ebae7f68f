''' <summary>The KEYWAY window's jobs (FormKey).</summary>
Public Class KeyTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder for this class's files, deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("keytest")

    Public Sub New()
        ' Removes KEYWAY's settings and grid files, so each test opens the window without saved
        ' values.
        Clean("Keymizo.ini", "KeymizoData.ini")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean("Keymizo.ini", "KeymizoData.ini")
        Directory.Delete(Dir, True)
    End Sub

    Private Function Open() As FormKey
        Dim f As New FormKey
        Modal.Run(Sub() f.Show())
        Return f
    End Function

    ' Valid entries: width 40, length 10 (slot ends R5), R-r 1, tools 6 and 8, and two rows,
    ' the second turned by 90 degrees.
    Private Sub Fill(ByVal f As FormKey)
        ' Box and text pairs; txtZFeed 80 and txtZFchange 2 show up again in the Z1.000F80 line of
        ' the helical test.
        For Each t In {Tuple.Create(f.txtDia, "6"), Tuple.Create(f.txtD, "11"), Tuple.Create(f.txtPitch, "1"),
                       Tuple.Create(f.txtFeed, "300"), Tuple.Create(f.txtSpeed, "1200"), Tuple.Create(f.txtDia2, "8"),
                       Tuple.Create(f.txtD2, "12"), Tuple.Create(f.txtKaisu, "2"), Tuple.Create(f.txtFeed2, "200"),
                       Tuple.Create(f.txtSpeed2, "1500"), Tuple.Create(f.txtZrapid, "50"), Tuple.Create(f.txtZFeed, "80"),
                       Tuple.Create(f.txtRr, "1"), Tuple.Create(f.txtZFchange, "2"), Tuple.Create(f.txtRH, "2"),
                       Tuple.Create(f.txtFH, "2.5"), Tuple.Create(f.txtYoko, "40"), Tuple.Create(f.txtTate, "10"),
                       Tuple.Create(f.txtDir, Dir), Tuple.Create(f.txtFile, "r.nc"), Tuple.Create(f.txtFile2, "f.nc"),
                       Tuple.Create(f.txtFile3, "c.nc")}
            t.Item1.Text = t.Item2
        Next
        ' Clear first drops rows restored from the settings; the four cells are X, Y, Z and the
        ' angle, as the English caption of the fourth column reads.
        f.DataGridView1.Rows.Clear()
        f.DataGridView1.Rows.Add(10.0, 20.0, -1.0, 0.0)
        f.DataGridView1.Rows.Add(50.0, 60.0, -2.0, 90.0)
    End Sub

    <Fact>
    Public Sub ClosingSavesAndOpeningRestoresWithEnglishCaptions()
        Dim f = Open()
        Fill(f)
        f.rbnLeft.Checked = True
        f.rbnG01.Checked = True
        f.rbnUnit1000.Checked = True
        f.rbnNC.Checked = True
        f.RdoBtnYes.Checked = True
        Modal.Run(Sub() f.Close())
        ' Closing saves the grid one row a line, the numbers separated by spaces and written
        ' without a trailing .0.
        Assert.Equal({"10 20 -1 0", "50 60 -2 90"}, File.ReadAllLines(Path.Combine(Curdr, "KeymizoData.ini")))

        ' English is a shared setting read when the window opens, so it has to be set before Open.
        English = True
        Dim g = Open()
        Assert.Equal("40", g.txtYoko.Text)
        Assert.Equal("2.5", g.txtFH.Text)
        Assert.Equal("c.nc", g.txtFile3.Text)
        Assert.Equal(Dir, g.txtDir.Text)
        ' Every option chosen before closing comes back checked.
        Assert.True(g.rbnLeft.Checked And g.rbnG01.Checked And g.rbnUnit1000.Checked And g.rbnNC.Checked And g.RdoBtnYes.Checked)
        Assert.Equal({"10 20 -1 0", "50 60 -2 90"}, GridRows(g.DataGridView1))
        Assert.Equal("KEYWAY (OFFSET G41)", g.Text)
        Assert.Equal("START", g.btnExe.Text)
        Assert.Equal("Angle", g.DataGridView1.Columns(3).HeaderText)
        Modal.Run(Sub() g.Close())
    End Sub

    ' Width 40 and length 10 at X10 Y20 reach X -10 to 30, Y 15 to 25; turned by 90 at X50 Y60,
    ' X 45 to 55, Y 40 to 80. Roughing goes RoughH 2 below Z, finishing FinishH 2.5, the check
    ' stays at Z.
    Private Sub CheckFiles()
        Assert.Equal({New Double() {-10, 30, 15, 25, -3}, New Double() {45, 55, 40, 80, -4}}, Blocks(Path.Combine(Dir, "r.nc")))
        Assert.Equal({New Double() {-10, 30, 15, 25, -3.5}, New Double() {45, 55, 40, 80, -4.5}}, Blocks(Path.Combine(Dir, "f.nc")))
        Assert.Equal({New Double() {-10, 30, 15, 25, -1}, New Double() {45, 55, 40, 80, -2}}, Blocks(Path.Combine(Dir, "c.nc")))
        ' The check file is written with the roughing tool, its offset, speed and feed; the
        ' finishing file uses the second tool's values.
        For Each t In {Tuple.Create("r.nc", "(TOOL 6.00 PAI  D11)", "S1200", "F300"),
                       Tuple.Create("f.nc", "(TOOL 8.00 PAI  D12)", "S1500", "F200"),
                       Tuple.Create("c.nc", "(TOOL 6.00 PAI  D11)", "S1200", "F300")}
            Dim lines = File.ReadAllLines(Path.Combine(Dir, t.Item1))
            Assert.Contains(t.Item2, lines) : Assert.Contains(t.Item3, lines) : Assert.Contains(t.Item4, lines)
        Next
    End Sub

    <Fact>
    Public Sub StartWritesTheThreeFilesFollowingTheSizes()
        Dim f = Open()
        Fill(f)
        ' The folder is empty at the start of each test, so no overwrite question comes between
        ' the two messages.
        Assert.Equal({"データは 2 行です。", "完了！"}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
        CheckFiles()
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub StartFromTheLeftEndHelicalWithG01DownGivesTheSameOutline()
        Dim f = Open()
        Fill(f)
        ' Another start point, helical entry and G01 down change the way in, not the outline.
        f.rbnLeft.Checked = True : f.rbnHerical.Checked = True : f.rbnG01.Checked = True
        Modal.Run(Sub() f.btnExe.PerformClick())
        CheckFiles()
        ' Z1.000 is row 1's Z -1 plus txtZFchange 2, fed at txtZFeed 80.
        Assert.Contains("G01Z1.000F80", File.ReadAllLines(Path.Combine(Dir, "r.nc")))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub LengthOverTwiceTheToolWarnsOfTheIslandAndStillWrites()
        Dim f = Open()
        Fill(f)
        ' Length 14 is over twice the 6 mm tool (12): the island warning comes first, and the run
        ' still goes on.
        f.txtTate.Text = "14"
        Assert.Equal({"ヘリカル切削の場合、真中に島ができます。" & vbCrLf & "長穴で切削する事をお薦めします。", "データは 2 行です。", "完了！"},
                     Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
        ' Row 1 now reaches Y 20 ± 7, that is 13 to 27.
        Assert.Equal(New Double() {-10, 30, 13, 27, -3}, Blocks(Path.Combine(Dir, "r.nc"))(0))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub BlankOrNegativeEntryGivesItsMessageAndWritesNothing()
        Dim f = Open()
        For Each t In {Tuple.Create("txtFeed", "", "空白のデータがあります。水色以外の空白部分を入力してください。"),
                       Tuple.Create("txtDia", "-6", "直径が入っていないか、マイナス値が入っています。"),
                       Tuple.Create("txtPitch", "-1", "切込ピッチが０かマイナスです。"),
                       Tuple.Create("txtD", "-11", "オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。"),
                       Tuple.Create("txtKaisu", "-2", "切削回数が０かマイナスです。"),
                       Tuple.Create("txtSpeed2", "-1500", "仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。"),
                       Tuple.Create("txtZrapid", "-50", "早送り高さに、マイナス値が入っています。"),
                       Tuple.Create("txtZFchange", "-2", "切削送り高さに、マイナス値が入っています。"),
                       Tuple.Create("txtRr", "-1", "コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。"),
                       Tuple.Create("txtTate", "-10", "横幅、縦幅に０か、マイナス値が入っています。"),
                       Tuple.Create("txtRH", "-2", "荒取り高さが０か、マイナス値が入っています。"),
                       Tuple.Create("txtDir", "", "ディレクトリまたはファイル名がありません。")}
            ' Fill restores every entry first, so each case has only one wrong value.
            Fill(f)
            f.Controls.Find(t.Item1, True)(0).Text = t.Item2
            Assert.Equal({t.Item3}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            ' The folder stays empty in every case, so each check stops the run before any file is
            ' written.
            Assert.Empty(Directory.GetFiles(Dir))
        Next
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub FolderButtonPutsTheChosenFolder()
        Dim f = Open()
        Modal.Run(Sub() f.btnSelect.PerformClick(), Modal.ChooseFolder(f.FolderBrowserDialog1, Dir))
        Assert.Equal(Dir, f.txtDir.Text)
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub ReadFillsTheGridFromNumbersOrNcWordsWithTheUnit()
        Dim f = Open()
        Dim data = Path.Combine(Dir, "d.txt")
        ' Plain numbers at unit 100: numbers without a point are divided by 100 (1000 gives 10,
        ' -100 gives -1), those with a point keep their value; the empty and bracketed lines add
        ' nothing, so two rows are read.
        File.WriteAllLines(data, {"1000 2000 -100 0", "", "(COMMENT)", "1.5 2.5 -2. 90."})
        f.rbnNoNC.Checked = True : f.rbnUnit100.Checked = True
        Assert.Equal({"2 件読み込みました。"}, Modal.Messages(Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, data))))
        Assert.Equal({"10 20 -1 0", "1.5 2.5 -2 90"}, GridRows(f.DataGridView1))
        ' Read adds rows to the grid, so it is cleared before the second read.
        f.btnClear.PerformClick()
        ' NC words at unit 1000: X12500 gives 12.5, Y2000 gives 2 and A90000 gives 90, while X1.5
        ' and Z-1. keep their value; a block with no A gets 0, and %, the comment, the empty line
        ' and F add nothing to the grid.
        File.WriteAllLines(data, {"%", "(KEY DATA)", "G00X12500Y-3000Z0", "", "G01X1.5Y2000Z-1.A90000F300"})
        f.rbnNC.Checked = True : f.rbnUnit1000.Checked = True
        Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, data))
        Assert.Equal({"12.5 -3 0 0", "1.5 2 -1 90"}, GridRows(f.DataGridView1))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub WriteGivesAFileThatReadsBackTheSame()
        Dim f = Open()
        Fill(f)
        ' A fractional value checks that writing keeps the decimals.
        f.DataGridView1(0, 0).Value = 12.5
        Dim rows = GridRows(f.DataGridView1)
        Dim data = Path.Combine(Dir, "w.txt")
        Modal.Run(Sub() f.btnWrite.PerformClick(), Modal.ChooseFile(f.SaveFileDialog1, data))
        f.btnClear.PerformClick()
        ' Plain numbers at unit 1 read the written file without scaling, so the rows must come
        ' back unchanged.
        f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
        Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, data))
        Assert.Equal(rows, GridRows(f.DataGridView1))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub InputPutsZAndAIntoEveryRow()
        Dim f = Open()
        Fill(f)
        ' With both boxes empty the button only gives its message.
        Assert.Equal({"入力する値がありません。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        f.TextZ.Text = "-3" : f.TextA.Text = "45"
        ' The message gives the row count; Z and the angle go into both rows.
        Assert.Equal({"データは 2 行です。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        Assert.Equal({"10 20 -3 45", "50 60 -3 45"}, GridRows(f.DataGridView1))
        ' An empty angle box leaves the angles as they were and changes only Z.
        f.TextZ.Text = "-4" : f.TextA.Text = ""
        Modal.Run(Sub() f.btnInputZ.PerformClick())
        Assert.Equal({"10 20 -4 45", "50 60 -4 45"}, GridRows(f.DataGridView1))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub InsertPutsARowAboveAndClearEmpties()
        Dim f = Open()
        Fill(f)
        ' With the current cell in row 1 the new row goes in above it, between the two rows.
        f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
        f.btnInsert.PerformClick()
        Assert.Equal({"10 20 -1 0", "0   ", "50 60 -2 90"}, GridRows(f.DataGridView1))
        ' Clear leaves the grid with no data rows.
        f.btnClear.PerformClick()
        Assert.Empty(GridRows(f.DataGridView1))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub EditButtonsStartTheEditorWithTheFile()
        ' The editor setting is kept here and put back in Finally, so the fake editor does not
        ' stay in use for later tests.
        Dim editor = UseEditor
        Dim args = Path.Combine(Dir, "args.txt")
        UseEditor = FakeEditor(Dir)
        Try
            Dim f = Open()
            Fill(f)
            Dim n = 0
            For Each b In {f.btnEditR, f.btnEditF, f.btnEditC}
                b.PerformClick()
                n += 1
                ' The editor runs as its own process; waiting for the n-th line of args.txt before
                ' the next click keeps the lines in button order.
                WaitLines(args, n)
            Next
            ' Each button passes the folder and its own file name joined by a backslash.
            Assert.Equal({Dir & "\r.nc", Dir & "\f.nc", Dir & "\c.nc"}, File.ReadAllLines(args))
            f.txtFile2.Text = ""
            ' An empty file name gives the message instead.
            Assert.Equal({"ディレクトリとファイル名を埋めてください。"}, Modal.Messages(Modal.Run(Sub() f.btnEditF.PerformClick())))
            Modal.Run(Sub() f.Close())
        Finally
            UseEditor = editor
        End Try
    End Sub

    <Fact>
    Public Sub CancelClosesAndSaves()
        Dim f = Open()
        ' Cancel closes and disposes the window, and the settings file is written even though
        ' nothing was entered.
        Modal.Run(Sub() f.btnCancel.PerformClick())
        Assert.True(f.IsDisposed)
        Assert.True(File.Exists(Path.Combine(Curdr, "Keymizo.ini")))
    End Sub

    <Fact>
    Public Sub DrawButtonsShowTheFilesWithTheOutline()
        Dim f = Open()
        Fill(f)
        ' Before Start the roughing file does not exist, so drawing only gives the message.
        Assert.Equal({"荒取りファイル名が存在しません。"}, Modal.Messages(Modal.Run(Sub() f.BtnDisp.PerformClick())))
        Modal.Run(Sub() f.btnExe.PerformClick())
        ' R is the tool radius: 3 for the 6 mm tool of roughing and check, 4 for the 8 mm
        ' finishing tool.
        For Each t In {Tuple.Create(f.BtnDisp, 3.0), Tuple.Create(f.BtnDisp2, 4.0), Tuple.Create(f.btnKakunin, 3.0)}
            Dim seen = Modal.Run(Sub() t.Item1.PerformClick())
            Assert.Equal(1, seen.Where(Function(s) TypeOf s.Window Is FormGraphCircle).Count())
            Assert.All(NcMoves, Sub(m) Assert.Equal(t.Item2, m.R))
            Dim cut = NcMoves.Where(Function(m) m.Kind <> 0).ToList()
            ' All three files give the same extent of end points.
            Assert.Equal({-5.0, 55.0, 15.0, 75.0}, {cut.Min(Function(m) m.X2), cut.Max(Function(m) m.X2), cut.Min(Function(m) m.Y2), cut.Max(Function(m) m.Y2)})
        Next
        ' The outline of row 1: its left end arc from the top to the bottom about X-5 Y20.
        Assert.Contains("-5 20 5 3 -5 25 -1 -5 15 -1", File.ReadAllLines(Path.Combine(Curdr, "File9")))
        ' An incremental block makes the check file unreadable.
        File.AppendAllText(Path.Combine(Dir, "c.nc"), "G91X1." & vbCrLf)
        Assert.Equal({"エラーがあるので描画できません。"}, Modal.Messages(Modal.Run(Sub() f.btnKakunin.PerformClick())))
        Modal.Run(Sub() f.Close())
    End Sub

    <Fact>
    Public Sub TimeButtonsShowTheTimeOfTheirFiles()
        Dim f = Open()
        Fill(f)
        ' Before Start the finishing file does not exist.
        Assert.Equal({"仕上ＮＣファイル名が存在しません。"}, Modal.Messages(Modal.Run(Sub() f.BtnTimeS.PerformClick())))
        Modal.Run(Sub() f.btnExe.PerformClick())
        ' The finishing file becomes one 100 mm cut at F100, which takes exactly 1 min.
        File.WriteAllLines(Path.Combine(Dir, "f.nc"), {"%", "G01X100.F100", "%"})
        Dim shown As New List(Of String)
        For Each b In {f.BtnTimeA, f.BtnTimeS}
            Modal.Run(Sub() b.PerformClick(),
                      Sub(w)
                          Dim t = DirectCast(w, FormNcTime)
                          shown.AddRange({t.LblFile.Text, t.LblTotal.Text})
                          w.Close()
                      End Sub)
        Next
        Assert.Equal("r.nc", shown(0))
        ' The roughing time is only checked to be non-zero, since it comes from Start's own file.
        Assert.NotEqual("0:00:00", shown(1))
        Assert.Equal({"f.nc", "0:01:00"}, shown.Skip(2))
        Modal.Run(Sub() f.Close())
    End Sub

End Class
