''' <summary>The RECTANGLE2 window (FormSikakuana2): its jobs (the deep cut cycle is in DeepCutTests).</summary>
Public Class Sikakuana2Tests
    Implements IDisposable

    Private ReadOnly Dir As String = NewDir("sikaku2-")
    Private ReadOnly Inis As String() = {"Shikaku2.ini", "ShikakuData2.ini"}

    ' Grid rows X Y Z A W H R E F: a 40 x 30 pocket with corner R 5 at X10 Y20, rough depth 5,
    ' finish depth 6; a 40 x 20 one turned by 90 degrees at X-60 Y0 from Z-2.
    Private Const Row1 As String = "10 20 0 0 40 30 5 5 6"
    Private Const Row2 As String = "-60 0 -2 90 40 20 5 3 4"

    Public Sub New()
        Clean(Inis)
        DeepMode = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean(Inis)
        Directory.Delete(Dir, True)
    End Sub

    ' Opens the window afresh (without ini files) and fills every entry: tool 8 (D1, pitch 2, F200, S1000), finishing D2,
    ' 1 lap, F150, S1200, rapid Z 50, R-r 1, feed height 2; files R.nc F.nc C.nc in Dir.
    Private Function Open(ByVal ParamArray rows As String()) As FormSikakuana2
        For Each n As String In Inis
            File.Delete(Path.Combine(Curdr, n))
        Next
        Dim f As New FormSikakuana2
        Modal.Run(Sub() f.Show())
        f.txtDia.Text = "8" : f.txtD.Text = "1" : f.txtPitch.Text = "2" : f.txtFeed.Text = "200" : f.txtSpeed.Text = "1000"
        f.txtD2.Text = "2" : f.txtKaisu.Text = "1" : f.txtFeed2.Text = "150" : f.txtSpeed2.Text = "1200"
        f.txtZrapid.Text = "50" : f.txtRr.Text = "1" : f.txtZFchange.Text = "2"
        f.txtDir.Text = Dir : f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        For Each r As String In rows
            f.DataGridView1.Rows.Add(r.Split(" "c).Select(Function(s) CObj(CDbl(s))).ToArray())
        Next
        Return f
    End Function

    ' Closing saves Shikaku2.ini and ShikakuData2.ini; the next opening restores them, in English.
    <Fact>
    Public Sub ClosingSavesAndOpeningRestoresInEnglish()
        Dim f = Open(Row1, Row2)
        f.RdoBtnYes.Checked = True : f.rbnUnit1000.Checked = True : f.rbnNC.Checked = True
        f.rbnHerical.Checked = True : f.rbnLeft.Checked = True
        Assert.Empty(Modal.Run(Sub() f.Close()))
        f.Dispose()
        Assert.Equal({Row1, Row2}, File.ReadAllLines(Path.Combine(Curdr, "ShikakuData2.ini")))

        English = True
        Dim g As New FormSikakuana2
        Assert.Empty(Modal.Run(Sub() g.Show()))
        Assert.Equal({"8", "1", "2", "200", "1000", "2", "1", "150", "1200", "50", "1", "2", Dir, "R.nc", "F.nc", "C.nc"},
                     {g.txtDia.Text, g.txtD.Text, g.txtPitch.Text, g.txtFeed.Text, g.txtSpeed.Text, g.txtD2.Text, g.txtKaisu.Text,
                      g.txtFeed2.Text, g.txtSpeed2.Text, g.txtZrapid.Text, g.txtRr.Text, g.txtZFchange.Text,
                      g.txtDir.Text, g.txtFile.Text, g.txtFile2.Text, g.txtFile3.Text})
        Assert.True(g.RdoBtnYes.Checked And g.rbnUnit1000.Checked And g.rbnNC.Checked And g.rbnHerical.Checked And g.rbnLeft.Checked)
        Assert.Equal({Row1, Row2}, GridRows(g.DataGridView1))
        Assert.Equal("RECTANGLE2 (OFFSET G41)", g.Text)
        Assert.Equal("START", g.btnExe.Text)
        Assert.Equal("Width W", g.DataGridView1.Columns(4).HeaderText)
        Close(g)
    End Sub

    ' The folder button puts the chosen folder into the folder box.
    <Fact>
    Public Sub FolderButtonChoosesTheFolder()
        Dim f = Open()
        f.txtDir.Text = ""
        Modal.Run(Sub() f.btnSelect.PerformClick(), Modal.ChooseFolder(f.FolderBrowserDialog1, Dir))
        Assert.Equal(Dir, f.txtDir.Text)
        Close(f)
    End Sub

    ' Start writes the three files, one block per row, with the entered tool, feeds, speeds
    ' and sizes; the pocket is centred on X Y, W along X, H along Y, and A turns it.
    <Fact>
    Public Sub StartWritesRoughingFinishingAndCheckFiles()
        Dim f = Open(Row1, Row2)
        Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
        Assert.IsType(Of Dialog4kaku)(seen(0).Window)
        Assert.Equal({"データは 2 行です。", "完了！"}, Modal.Messages(seen))
        ' Started again, the files exist: Cancel at the prompt keeps them.
        Dim r = File.ReadAllLines(Path.Combine(Dir, "R.nc"))
        File.WriteAllText(Path.Combine(Dir, "F.nc"), "kept")
        Modal.MessageAnswer = DialogResult.Cancel
        seen = Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
        Assert.Equal({"データは 2 行です。", "ファイル名が既に存在します。上書きしますか？"}, Modal.Messages(seen))
        Assert.Equal("kept", File.ReadAllText(Path.Combine(Dir, "F.nc")))
        Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
        Close(f)

        Assert.Equal(r, File.ReadAllLines(Path.Combine(Dir, "R.nc")))
        Dim fi = File.ReadAllLines(Path.Combine(Dir, "F.nc"))
        Dim c = File.ReadAllLines(Path.Combine(Dir, "C.nc"))
        For Each t In {r, fi, c}
            Assert.Equal(2, t.Count(Function(l) l.StartsWith("(----  NO ")))
            Assert.Equal("%", t.Last())
        Next
        Assert.Contains("(TOOL 8.00 PAI  D1)", r) : Assert.Contains("S1000", r) : Assert.Contains("F200", r)
        Assert.Contains("(TOOL 8.00 PAI  D2)", fi) : Assert.Contains("S1200", fi) : Assert.Contains("F150", fi)
        Assert.Contains("(TOOL 8.00 PAI  D1)", c) : Assert.Contains("S1000", c)
        ' Roughing feeds to Z, then steps down by the pitch to E below it: 2, 4, 5 and, from Z-2, 4, 5.
        Assert.Equal({"0.000", "-2.000", "-4.000", "-5.000", "-2.000", "-4.000", "-5.000"},
                     r.Where(Function(l) l.StartsWith("G01Z")).Select(Function(l) l.Substring(4)).ToArray())
        ' Finishing ends at F below Z; the check pass stays on top.
        Assert.Contains("G01G41X12.828Y33.828Z-6.000D2", fi)
        Assert.Contains("G01G41X-68.828Y2.828Z-6.000D2", fi)
        Assert.Contains("G01G41X12.828Y33.828D1", c)
        For Each name In {"R.nc", "F.nc", "C.nc"}
            Assert.Equal({-10.0, 30.0, 5.0, 35.0}, Blocks(Path.Combine(Dir, name))(0).Take(4))
            Assert.Equal({-70.0, -50.0, -20.0, 20.0}, Blocks(Path.Combine(Dir, name))(1).Take(4))
        Next
    End Sub

    ' Each wrong entry gets its own message, and nothing is written.
    <Fact>
    Public Sub StartChecksEachEntryAndWritesNothingOnAWrongOne()
        Dim cases As New Dictionary(Of String, Action(Of FormSikakuana2)) From {
            {"空白のデータがあります。水色以外の空白部分を入力してください。", Sub(f) f.txtDia.Text = ""},
            {"直径が入っていないか、マイナス値が入っています。", Sub(f) f.txtDia.Text = "-8"},
            {"切込ピッチが０かマイナスです。", Sub(f) f.txtPitch.Text = "0"},
            {"オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", Sub(f) f.txtFeed.Text = "-200"},
            {"切削回数が０かマイナスです。", Sub(f) f.txtKaisu.Text = "0"},
            {"仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", Sub(f) f.txtSpeed2.Text = "-1"},
            {"早送り高さに、マイナス値が入っています。", Sub(f) f.txtZrapid.Text = "-1"},
            {"切削送り高さに、マイナス値が入っています。", Sub(f) f.txtZFchange.Text = "-1"},
            {"コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。", Sub(f) f.txtRr.Text = "-1"},
            {"ディレクトリまたはファイル名がありません。", Sub(f) f.txtFile2.Text = ""},
            {"横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", Sub(f) f.DataGridView1(4, 1).Value = -40.0},
            {"荒取り高さが０か、マイナス値が入っています。", Sub(f) f.DataGridView1(7, 1).Value = -3.0},
            {"横幅の直線が０か、マイナス値になります。", Sub(f) f.DataGridView1(6, 0).Value = 20.0},
            {"縦幅の直線が０か、マイナス値になります。", Sub(f) f.DataGridView1(6, 0).Value = 15.0},
            {"工具径がアプローチ円弧より大きいです。 ", Sub(f) f.txtDia.Text = "10"},
            {"切削データがありません。", Sub(f) f.DataGridView1.Rows.Clear()}}
        For Each c In cases
            Dim f = Open(Row1, Row2)
            c.Value.Invoke(f)
            Assert.Equal({c.Key}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)))
            Close(f)
        Next
        ' Cancel in the island dialog stops the run.
        Dim g = Open(Row1, Row2)
        Dim seen = Modal.Run(Sub() g.btnExe.PerformClick(), Sub(d) CType(d, Dialog4kaku).Cancel_Button.PerformClick())
        Assert.Equal({"ＮＣデータの作成を中止します。"}, Modal.Messages(seen))
        Close(g)
        Assert.Empty(Directory.GetFiles(Dir))
    End Sub

    ' Start with "All" in the island dialog (a width outside its rule keeps it open with its
    ' message), started at the left corner, helical: the pocket is cut in contours from the
    ' island out, each from the left corner, the last one the full pocket.
    <Fact>
    Public Sub IslandAllCutsContoursFromTheIslandOut()
        Dim f = Open(Row1)
        f.rbnLeft.Checked = True : f.rbnHerical.Checked = True
        Dim keptOpen As Boolean
        Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(),
                             Sub(d)
                                 Dim dlg = CType(d, Dialog4kaku)
                                 dlg.txt1stHaba.Text = "17"
                                 dlg.OK_Button.PerformClick()
                                 keptOpen = dlg.Visible
                                 dlg.txt1stHaba.Text = "12"
                                 dlg.OK_Button.PerformClick()
                             End Sub)
        Assert.True(keptOpen)
        Assert.Equal({"掘り込み幅は、工具径以上で、工具径の２倍以下にして下さい。", "データは 1 行です。", "完了！"}, Modal.Messages(seen))
        Close(f)
        ' Island 12 wide, steps of (15 - 12 / 2) / 2 = 4.5 a side up to 40 x 30.
        Dim contours = {"(WIDTH 22.000  LENGTH 12.000  CORNER 5.000 R)", "(WIDTH 31.000  LENGTH 21.000  CORNER 5.000 R)",
                        "(WIDTH 40.000  LENGTH 30.000  CORNER 5.000 R)"}
        For Each name In {"R.nc", "F.nc", "C.nc"}
            Dim t = File.ReadAllLines(Path.Combine(Dir, name))
            Assert.Equal(contours, t.Where(Function(l, i) l.StartsWith("(WIDTH") AndAlso t(i - 1).StartsWith("(-----")).ToArray())
            Assert.Equal({-10.0, 30.0, 5.0, 35.0}, Blocks(Path.Combine(Dir, name))(0).Take(4))
        Next
        Dim r = File.ReadAllLines(Path.Combine(Dir, "R.nc"))
        Assert.Contains("(HERICAL CUT - START LEFT UP)", r)
        Assert.Equal(9, r.Count(Function(l) l.StartsWith("(--- Z ")))
        ' The full pocket is entered at its top left corner.
        Assert.Contains("G01G41X-2.172Y33.828D1", r)
    End Sub

    ' "Others" reads plain numbers, "NC Data" the address words, scaling only numbers
    ' without a decimal point; blank, comment and other lines are skipped.
    <Fact>
    Public Sub ReadFillsTheGridFromPlainNumbersOrNcWords()
        Dim plain = Path.Combine(Dir, "plain.txt"), nc = Path.Combine(Dir, "nc.txt")
        File.WriteAllLines(plain, {Row1, "", "(ROWS)", Row2, "1.5 2 3 0 40 30 5 5 6"})
        File.WriteAllLines(nc, {"%", "(RECTANGLE2 X1)", "G00X12500Y-3000Z0A90.W40000H20.R5000E3000F4.5", "", "M02"})
        Dim f = Open()
        f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
        Dim seen = Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, plain))
        Assert.Equal({"3 件読み込みました。"}, Modal.Messages(seen))
        Assert.Equal({Row1, Row2, "1.5 2 3 0 40 30 5 5 6"}, GridRows(f.DataGridView1))
        f.btnClear.PerformClick()
        f.rbnNC.Checked = True : f.rbnUnit1000.Checked = True
        Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, nc))
        Assert.Equal({"12.5 -3 0 90 40 20 5 3 4.5"}, GridRows(f.DataGridView1))
        Close(f)
    End Sub

    ' The grid written to a file reads back the same.
    <Fact>
    Public Sub WriteGivesAFileThatReadsBackTheSame()
        Dim data = Path.Combine(Dir, "data.txt")
        Dim f = Open(Row1, "12.5 -3 0 90 40 20 5 3 4.5")
        Modal.Run(Sub() f.btnWrite.PerformClick(), Modal.ChooseFile(f.SaveFileDialog1, data))
        Assert.Equal({Row1, "12.5 -3 0 90 40 20 5 3 4.5"}, File.ReadAllLines(data))
        f.btnClear.PerformClick()
        f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
        Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, data))
        Assert.Equal({Row1, "12.5 -3 0 90 40 20 5 3 4.5"}, GridRows(f.DataGridView1))
        Close(f)
    End Sub

    ' The entered Z and A go into every row; with every box empty there is no value.
    <Fact>
    Public Sub InputPutsZAndAIntoEveryRow()
        Dim f = Open(Row1, Row2)
        Assert.Equal({"入力する値がありません。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        f.TextZ.Text = "-3" : f.TextA.Text = "45"
        Assert.Equal({"データは 2 行です。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
        Assert.Equal({"10 20 -3 45 40 30 5 5 6", "-60 0 -3 45 40 20 5 3 4"}, GridRows(f.DataGridView1))
        Close(f)
    End Sub

    ' Insert puts a row above the current one; Clear empties the grid.
    <Fact>
    Public Sub InsertAddsARowAboveAndClearEmpties()
        Dim f = Open(Row1, Row2)
        f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
        f.btnInsert.PerformClick()
        Assert.Equal({Row1, "0        ", Row2}, GridRows(f.DataGridView1))
        f.btnClear.PerformClick()
        Assert.Empty(GridRows(f.DataGridView1))
        Close(f)
    End Sub

    ' Each Edit button starts the editor set in Parameter with its file's path.
    <Fact>
    Public Sub EditButtonsStartTheEditorWithTheFile()
        Dim args = Path.Combine(Dir, "args.txt")
        Dim editor = UseEditor
        UseEditor = FakeEditor(Dir)
        Try
            Dim f = Open()
            f.btnEditR.PerformClick() : f.btnEditF.PerformClick() : f.btnEditC.PerformClick()
            Close(f)
            WaitLines(args, 3)
            Assert.Equal({Dir & "\C.nc", Dir & "\F.nc", Dir & "\R.nc"}, File.ReadAllLines(args).OrderBy(Function(l) l).ToArray())
        Finally
            UseEditor = editor
        End Try
    End Sub

    ' Cancel closes the window (saving its entries).
    <Fact>
    Public Sub CancelClosesTheWindow()
        Dim f = Open(Row1)
        Modal.Run(Sub() f.btnCancel.PerformClick())
        Assert.True(f.IsDisposed)
        Assert.Equal({Row1}, File.ReadAllLines(Path.Combine(Curdr, "ShikakuData2.ini")))
    End Sub

    ' After Start, each draw button shows its file in the graph window; a missing file and
    ' one that can't be drawn give their messages.
    <Fact>
    Public Sub DrawButtonsShowTheFilesInTheGraphWindow()
        Dim f = Open(Row1, Row2)
        Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
        For Each b In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
            Dim seen = Modal.Run(Sub() b.PerformClick())
            Assert.IsType(Of FormGraphCircle)(Assert.Single(seen).Window)
        Next
        File.Delete(Path.Combine(Dir, "F.nc"))
        Assert.Equal({"仕上げファイル名が存在しません。"}, Modal.Messages(Modal.Run(Sub() f.BtnDisp2.PerformClick())))
        File.WriteAllText(Path.Combine(Dir, "C.nc"), "%" & vbLf & "G01X1Y2Q&" & vbLf)
        Assert.Equal({"エラーがあるので描画できません。"}, Modal.Messages(Modal.Run(Sub() f.btnKakunin.PerformClick())))
        Close(f)
    End Sub

    ' The two time buttons show the time window for their files.
    <Fact>
    Public Sub TimeButtonsShowTheTimeWindow()
        Dim f = Open(Row1, Row2)
        Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
        For Each b In {f.BtnTimeA, f.BtnTimeS}
            Dim seen = Modal.Run(Sub() b.PerformClick())
            Assert.IsType(Of FormNcTime)(Assert.Single(seen).Window)
        Next
        Close(f)
    End Sub

End Class
