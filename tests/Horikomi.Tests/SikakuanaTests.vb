''' <summary>The RECTANGLE window (FormSikakuana): its jobs and the island dialog.</summary>
Public Class SikakuanaTests
    Implements IDisposable

    ''' <summary>
    ''' The two ini files the window restores on opening and saves on closing; the constructor and
    ''' Dispose both hand them to Clean, so each fact starts without entries saved by another.
    ''' </summary>
    Private ReadOnly Inis As String() = {"Shikaku.ini", "ShikakuData.ini"}
    ''' <summary>
    ''' Per-fact output folder; Dispose deletes it with everything in it, so files written by Start,
    ''' Read or Write in one fact never reach another fact's empty-folder checks.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("sikaku")

    ''' <summary>
    ''' xUnit builds a fresh instance for each fact, so this runs before every test.
    ''' </summary>
    Public Sub New()
        Clean(Inis)
    End Sub

    ''' <summary>
    ''' Runs after each fact, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clean(Inis)
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Shows the window inside Modal.Run, which the facts also use to collect the message boxes and
    ''' windows a call raises; the entries are whatever the ini files restore, so most facts call
    ''' Fill next.
    ''' </summary>
    Private Function Open() As FormSikakuana
        Dim f As New FormSikakuana
        Modal.Run(Sub() f.Show())
        Return f
    End Function

    ' A 40 (Yoko, along X) by 30 (Tate, along Y) pocket with corner R 5, an 8 mm tool, and two rows.
    Private Sub Fill(ByVal f As FormSikakuana)
        ' The speeds and feeds reappear in the Start fact as S2000 and F300 in r.nc and S3000 and
        ' F200 in f.nc; D1 and D2 show up in the tool comment lines.
        f.txtDia.Text = "8" : f.txtD.Text = "1" : f.txtPitch.Text = "2" : f.txtFeed.Text = "300" : f.txtSpeed.Text = "2000"
        f.txtD2.Text = "2" : f.txtKaisu.Text = "1" : f.txtFeed2.Text = "200" : f.txtSpeed2.Text = "3000"
        ' Roughing height 5 and finishing height 6 set how far below each row's Z the r.nc and
        ' f.nc cuts end: -5 and -6 for row 1, and -6 and -7 for row 2 at Z -1.
        f.txtZrapid.Text = "50" : f.txtRr.Text = "1" : f.txtZFchange.Text = "2" : f.txtRH.Text = "5" : f.txtFH.Text = "6"
        ' Width 40 along X and height 30 along Y: row 1 centred at X10 Y20 spans X -10 to 30 and Y
        ' 5 to 35.
        f.txtYoko.Text = "40" : f.txtTate.Text = "30" : f.txtCornerR.Text = "5"
        f.rbnG00.Checked = True : f.rbnPitch.Checked = True : f.rbnCnt.Checked = True : f.RbnDeepNo.Checked = True
        f.txtDir.Text = Dir : f.txtFile.Text = "r.nc" : f.txtFile2.Text = "f.nc" : f.txtFile3.Text = "c.nc"
        ' Cleared first because opening may have restored rows from ShikakuData.ini, and each
        ' extra row would add a block to every file.
        f.DataGridView1.Rows.Clear()
        ' Columns are X, Y, Z, A; the second row is turned 90 degrees, so its pocket spans 30
        ' along X (85 to 115) and 40 along Y (30 to 70).
        f.DataGridView1.Rows.Add(10, 20, 0, 0)
        f.DataGridView1.Rows.Add(100, 50, -1, 90)
    End Sub

    ''' <summary>
    ''' Builds a path in the per-fact folder, matching the file names Fill enters.
    ''' </summary>
    Private Function Nc(ByVal name As String) As String
        Return Path.Combine(Dir, name)
    End Function

    ''' <summary>
    ''' Close writes the grid one row per line with space-separated values; a second window then
    ''' restores every entry.
    ''' </summary>
    <Fact>
    Public Sub ClosingSavesAndOpeningRestoresInEnglish()
        Dim f = Open()
        Fill(f)
        Modal.Run(Sub() f.Close())
        Assert.Equal({"10 20 0 0", "100 50 -1 90"}, File.ReadAllLines(Path.Combine(Curdr, "ShikakuData.ini")))
        ' Set before the second window opens so that window loads its captions in English.
        English = True
        Using g = Open()
            Assert.Equal("40", g.txtYoko.Text)
            Assert.Equal("30", g.txtTate.Text)
            Assert.Equal(Dir, g.txtDir.Text)
            Assert.True(g.rbnG00.Checked)
            Assert.Equal({"10 20 0 0", "100 50 -1 90"}, GridRows(g.DataGridView1))
            Assert.Equal("RECTANGLE (OFFSET G41)", g.Text)
            Assert.Equal("START", g.btnExe.Text)
            Assert.Equal("Width", g.Label33.Text)
            Modal.Run(Sub() g.Close())
        End Using
    End Sub

    <Fact>
    Public Sub FolderButtonFillsTheFolderBox()
        Using f = Open()
            Modal.Run(Sub() f.btnSelect.PerformClick(), Modal.ChooseFolder(f.FolderBrowserDialog1, Dir))
            Assert.Equal(Dir, f.txtDir.Text)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    ''' <summary>
    ''' Start first shows the island dialog, which OutsideOnly answers, then reports the row count
    ''' and completion; each file gets one block per row.
    ''' </summary>
    <Fact>
    Public Sub StartWritesRoughingFinishingAndCheckPerRow()
        Using f = Open()
            Fill(f)
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            Assert.IsType(Of Dialog4kaku)(seen(0).Window)
            Assert.Equal({"データは 2 行です。", "完了！"}, Modal.Messages(seen))
            ' Z min: roughing at Z - 5 (roughing height), finishing at Z - 6, check at Z.
            For Each c In {New With {.File = "r.nc", .Depth = 5.0}, New With {.File = "f.nc", .Depth = 6.0}, New With {.File = "c.nc", .Depth = 0.0}}
                Dim b = Blocks(Nc(c.File))
                Assert.Equal(2, b.Count)
                ' The five numbers checked are X min, X max, Y min, Y max and Z min, where Z min
                ' is the row's Z minus the file's depth, e.g. 0 - 5 = -5 for row 1 in r.nc.
                Assert.Equal(New Double() {-10, 30, 5, 35, -c.Depth}, b(0))
                Assert.Equal(New Double() {85, 115, 30, 70, -1 - c.Depth}, b(1))
            Next
            Dim r = File.ReadAllLines(Nc("r.nc")), fi = File.ReadAllLines(Nc("f.nc")), ch = File.ReadAllLines(Nc("c.nc"))
            Assert.Contains("(TOOL 8.00 PAI  D1)", r)
            Assert.Contains("S2000", r)
            Assert.Contains("F300", r)
            Assert.Contains("(TOOL 8.00 PAI  D2)", fi)
            Assert.Contains("S3000", fi)
            Assert.Contains("F200", fi)
            Assert.Contains("(TOOL 8.00 PAI  D1)", ch)
            ' The header keeps the unturned sizes 40 and 30.
            Assert.Contains("(WIDTH 40.000  LENGTH 30.000  CORNER 5.000 R)", r)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    ''' <summary>
    ''' Wrong entries are reported before the island dialog opens, so no dialog handler is passed,
    ''' and the folder stays empty.
    ''' </summary>
    <Fact>
    Public Sub BlankOrNegativeEntryGivesItsMessageAndWritesNothing()
        Using f = Open()
            Fill(f)
            f.txtRH.Text = ""
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            f.txtRH.Text = "5"
            f.txtRr.Text = "-1"
            Assert.Equal({"コーナーＲとアプローチ円の半径の差に、マイナス値が入っています。"}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            f.txtRr.Text = "1"
            ' Width 10 with corner R 5 leaves 10 - 2 x 5 = 0 of straight edge along X, which gives
            ' the zero-straight message.
            f.txtYoko.Text = "10"
            Assert.Equal({"横幅の直線が０か、マイナス値になります。"}, Modal.Messages(Modal.Run(Sub() f.btnExe.PerformClick())))
            Assert.Empty(Directory.GetFiles(Dir))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    ''' <summary>
    ''' Cancel at the overwrite prompt stops the whole run: f.nc is the only file in the folder
    ''' afterwards, still holding its old text.
    ''' </summary>
    <Fact>
    Public Sub ExistingFileIsKeptWhenOverwriteIsCancelled()
        Using f = Open()
            Fill(f)
            File.WriteAllText(Nc("f.nc"), "old")
            Modal.MessageAnswer = DialogResult.Cancel
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            Assert.Equal({"データは 2 行です。", "ファイル名が既に存在します。上書きしますか？"}, Modal.Messages(seen))
            Assert.Equal({"f.nc"}, Directory.GetFiles(Dir).Select(Function(p) Path.GetFileName(p)))
            Assert.Equal("old", File.ReadAllText(Nc("f.nc")))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub IslandDialogCancelStopsAndAllChecksTheWidth()
        Using f = Open()
            Fill(f)
            Dim seen = Modal.Run(Sub() f.btnExe.PerformClick(), Sub(d) CType(d, Dialog4kaku).Cancel_Button.PerformClick())
            Assert.Equal({"ＮＣデータの作成を中止します。"}, Modal.Messages(seen))
            Assert.Empty(Directory.GetFiles(Dir))
            Dim stillOpen As Boolean
            seen = Modal.Run(Sub() f.btnExe.PerformClick(),
                             Sub(d)
                                 Dim k = CType(d, Dialog4kaku)
                                 k.RbtnAll.Checked = True
                                 k.RBtnCutAll.Checked = True
                                 ' 17 is more than twice the 8 mm tool, so OK leaves the dialog
                                 ' visible with its width message; the second OK, with 12, is
                                 ' accepted.
                                 k.txt1stHaba.Text = "17" ' the tool is 8: 8 to 16 pass
                                 k.txtStdHaba.Text = "4"
                                 k.txtMaxHaba.Text = "6.4"
                                 k.OK_Button.PerformClick()
                                 stillOpen = k.Visible
                                 k.txt1stHaba.Text = "12"
                                 k.OK_Button.PerformClick()
                             End Sub)
            Assert.True(stillOpen)
            Assert.Equal({"掘り込み幅は、工具径以上で、工具径の２倍以下にして下さい。", "データは 2 行です。", "完了！"}, Modal.Messages(seen))
            ' The 15 mm from the wall to the 12 mm island takes two rings of 4.5 inside the outline.
            Dim r = File.ReadAllLines(Nc("r.nc"))
            ' Half the 30 height is 15; the 12 mm island leaves 15 - 6 = 9, split into two steps
            ' of 4.5 a side, giving rings of 22 x 12, 31 x 21 and then the full 40 x 30.
            Assert.Contains("(WIDTH 31.000  LENGTH 21.000  CORNER 5.000 R)", r)
            Assert.Contains("(WIDTH 22.000  LENGTH 12.000  CORNER 5.000 R)", r)
            ' 144 mm from the wall to the island in steps of 1 mm: far more than 20 rings.
            f.txtYoko.Text = "400" : f.txtTate.Text = "300"
            seen = Modal.Run(Sub() f.btnExe.PerformClick(),
                             Sub(d)
                                 CType(d, Dialog4kaku).txtStdHaba.Text = "1"
                                 CType(d, Dialog4kaku).txtMaxHaba.Text = "2"
                                 CType(d, Dialog4kaku).OK_Button.PerformClick()
                             End Sub)
            Assert.Equal("完了！", Modal.Messages(seen).Last())
            r = File.ReadAllLines(Nc("r.nc"))
            ' Two rows of 145 contours each (the island plus 144 one-millimetre steps) account for
            ' every WIDTH line but one.
            Assert.Equal(2 * 145, r.Count(Function(l) l.StartsWith("(WIDTH ")) - 1)
            Assert.Contains("(WIDTH 112.000  LENGTH 12.000  CORNER 4.000 R)", r)
            Modal.Run(Sub() f.Close())
        End Using
        ' A width that is not a number keeps the dialog open with a message.
        Using k As New Dialog4kaku
            Modal.Run(Sub() k.Show())
            k.RbtnAll.Checked = True
            k.txt1stHaba.Text = "a"
            Assert.Equal({"幅には数値を入力して下さい。"}, Modal.Messages(Modal.Run(Sub() k.OK_Button.PerformClick())))
            Assert.True(k.Visible)
        End Using
    End Sub

    ' The drawing and the roughing time after Start, and a bad file, are in DrawTimeTests.
    <Fact>
    Public Sub DrawAndTimeButtonsNameTheMissingFileThenShowTheFinishingTime()
        Using f = Open()
            Fill(f)
            Dim missing As New List(Of String)
            ' Messages are collected in button order, which is the order of the expected list
            ' below.
            For Each b In {f.BtnDisp, f.BtnDisp2, f.btnKakunin, f.BtnTimeA, f.BtnTimeS}
                missing.AddRange(Modal.Messages(Modal.Run(Sub() b.PerformClick())))
            Next
            Assert.Equal({"荒取りファイル名が存在しません。", "仕上げファイル名が存在しません。", "確認ファイル名が存在しません。",
                          "荒取りＮＣファイル名が存在しません。", "仕上ＮＣファイル名が存在しません。"}, missing)
            Modal.Run(Sub() f.btnExe.PerformClick(), AddressOf OutsideOnly)
            Dim seen = Modal.Run(Sub() f.BtnTimeS.PerformClick())
            Assert.Equal("f.nc", DirectCast(Assert.Single(seen).Window, FormNcTime).LblFile.Text)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub ReadFillsTheGridFromNumbersOrNcWords()
        Using f = Open()
            Dim plain = Nc("plain.txt"), words = Nc("words.nc")
            ' The blank line and the parenthesised line are skipped, leaving three rows.
            File.WriteAllLines(plain, {"1 2 3 4", "", "(comment)", "5 6.5 -7 0", "8 9 10 45"})
            ' With unit 1000, numbers without a decimal point are divided by 1000: X12500 becomes
            ' 12.5, Y-3000 becomes -3 and Y2000 becomes 2, while X1.5 and Z-1. keep their values;
            ' A is 0 in both rows.
            File.WriteAllLines(words, {"%", "(HEAD)", "G00X12500Y-3000Z0", "M03", "G01X1.5Y2000Z-1."})
            f.rbnNoNC.Checked = True
            f.rbnUnit1.Checked = True
            Dim seen = Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, plain))
            Assert.Equal({"3 件読み込みました。"}, Modal.Messages(seen))
            f.rbnNC.Checked = True
            f.rbnUnit1000.Checked = True
            Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, words))
            ' Reading appends to the grid: the two NC rows follow the three plain rows.
            Assert.Equal({"1 2 3 4", "5 6.5 -7 0", "8 9 10 45", "12.5 -3 0 0", "1.5 2 -1 0"}, GridRows(f.DataGridView1))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    ''' <summary>
    ''' A fractional row is added to Fill's two; after Clear, reading the file back as plain numbers
    ''' at unit 1 must give the same three rows.
    ''' </summary>
    <Fact>
    Public Sub WrittenGridReadsBackTheSame()
        Using f = Open()
            Fill(f)
            f.DataGridView1.Rows.Add(-2.5, 0.25, 3, 0)
            Dim file = Nc("grid.txt")
            Modal.Run(Sub() f.btnWrite.PerformClick(), Modal.ChooseFile(f.SaveFileDialog1, file))
            f.btnClear.PerformClick()
            f.rbnNoNC.Checked = True
            f.rbnUnit1.Checked = True
            Modal.Run(Sub() f.btnRead.PerformClick(), Modal.ChooseFile(f.OpenFileDialog1, file))
            Assert.Equal({"10 20 0 0", "100 50 -1 90", "-2.5 0.25 3 0"}, GridRows(f.DataGridView1))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub InputPutsZAndAIntoEveryRow()
        Using f = Open()
            Fill(f)
            f.TextZ.Text = "-2.5"
            Assert.Equal({"データは 2 行です。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
            Assert.Equal({"10 20 -2.5 0", "100 50 -2.5 90"}, GridRows(f.DataGridView1))
            f.TextZ.Text = ""
            f.TextA.Text = "30"
            ' With Z empty, only A is written; Z keeps the -2.5 from the earlier input.
            Modal.Run(Sub() f.btnInputZ.PerformClick())
            Assert.Equal({"10 20 -2.5 30", "100 50 -2.5 30"}, GridRows(f.DataGridView1))
            f.TextA.Text = ""
            Assert.Equal({"入力する値がありません。"}, Modal.Messages(Modal.Run(Sub() f.btnInputZ.PerformClick())))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub InsertPutsARowAboveTheCurrentOneAndClearEmpties()
        Using f = Open()
            Fill(f)
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
            f.btnInsert.PerformClick()
            ' The inserted row shows 0 in its first cell and blanks in the other three.
            Assert.Equal({"10 20 0 0", "0   ", "100 50 -1 90"}, GridRows(f.DataGridView1))
            f.btnClear.PerformClick()
            Assert.Empty(GridRows(f.DataGridView1))
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub EditButtonsStartTheEditorWithTheFilePath()
        Dim log = Nc("args.txt")
        ' UseEditor is shared, so the Finally block puts the previous editor back even when an
        ' assertion fails.
        Dim keep = UseEditor
        UseEditor = FakeEditor(Dir)
        Try
            Using f = Open()
                Fill(f)
                f.btnEditR.PerformClick()
                f.btnEditF.PerformClick()
                f.btnEditC.PerformClick()
                WaitLines(log, 3)
                ' The logged lines are sorted before comparing, so the order in which the three
                ' paths were logged does not matter.
                Assert.Equal({Dir & "\c.nc", Dir & "\f.nc", Dir & "\r.nc"}, File.ReadAllLines(log).OrderBy(Function(l) l))
                f.txtFile.Text = ""
                ' With the file box empty, the button shows a message and does not start the
                ' editor.
                Assert.Equal({"ディレクトリとファイル名を埋めてください。"}, Modal.Messages(Modal.Run(Sub() f.btnEditR.PerformClick())))
                Modal.Run(Sub() f.Close())
            End Using
        Finally
            UseEditor = keep
        End Try
    End Sub

    <Fact>
    Public Sub CancelClosesTheWindow()
        Dim f = Open()
        Modal.Run(Sub() f.btnCancel.PerformClick())
        ' Cancel closes and disposes the window.
        Assert.True(f.IsDisposed)
    End Sub

End Class
