' Builds the L-slot dialog, which restores its settings and slot table from two ini files in the
' start-up folder on load, writes them back on close, and previews toolpaths. SikakuCheck writes
' the G-code for one rotated slot pass with a corner arc. Slot coordinates travel through shared
' fields such as Curdr, Xv, Yv, Zv and Av, so loading, saving, previewing and code output
' overwrite each other's current values. Each preview button validates through analysis(0), checks
' that its NC file exists, writes the slot outline to File9 with ZukeiPlot, then parses the NC
' file with ncplotC before opening FormGraphCircle.
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one cornered cutter pass for the slot at Xv, Yv, Zv to swc. Each point is built in
    ''' the slot's own frame from Yoko and Tate less the YokoA by TateA size, then passed through
    ''' gorot. The path is: rapid to the approach point, descend, start G41 with D number DNo, cut
    ''' down one side, make a G03 corner arc of radius CornerA, cut the other side, cancel with G40,
    ''' and rapid to RapidZ. ino = 1 selects the first-pass approach and exit.
    ''' </summary>
    Private Sub SikakuCheck(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal ino As Integer)
        Dim sR(6) As Integer
        Dim sa(6) As Double
        Dim zz As Double
        Dim AprP(3) As Double           '一般入り口
        Dim AprP2(3) As Double           '一般入り口
        Dim AprP3(3) As Double           '一般入り口
        Dim StartP(3) As Double     '始点
        Dim EndP(3) As Double         '終点
        Dim StartP2(3) As Double         '始点
        Dim EndP2(3) As Double         '終点

        Try

            ' sR gets 1 at index 1 and 0 at index 2, with Angle in sa(1); rot3dp takes these
            ' before every later gorot call in this method.
            sR(1) = 1
            sR(2) = 0
            sa(1) = Angle
            rot3dp(sR, sa)
            bxy(1) = 0.0
            bxy(2) = 0.0
            bxy(3) = 0.0

            ' On the first pass the approach starts AprR beyond the Yoko edge; on later passes it
            ' sits Cpich + AprR in from the inner edge Yoko - YokoA.
            If ino = 1 Then
                AprP(1) = Yoko + AprR

            Else
                AprP(1) = Yoko - YokoA + Cpich + AprR
            End If
            AprP(2) = Tate
            gorot(AprP)

            AprP2(1) = Yoko - YokoA
            AprP2(2) = Tate
            gorot(AprP2)

            ' StartP and EndP are the ends of the corner arc, each CornerA from the corner of the
            ' two sides. Example: Yoko 50, Tate 30, YokoA 10, TateA 8 and CornerA 2 give StartP
            ' (40, 24) and EndP (42, 22) before rotation.
            StartP(1) = Yoko - YokoA
            StartP(2) = Tate - TateA + CornerA
            gorot(StartP)
            EndP(1) = Yoko - YokoA + CornerA
            EndP(2) = Tate - TateA
            gorot(EndP)

            AprP3(1) = Yoko
            AprP3(2) = Tate - TateA
            gorot(AprP3)

            ' Exit point for the G40 move: the corner (Yoko, Tate) on the first pass, otherwise
            ' Cpich + AprR above the Tate - TateA side at X Yoko.
            If ino = 1 Then
                StartP2(1) = Yoko
                StartP2(2) = Tate
            Else
                StartP2(1) = Yoko
                StartP2(2) = Tate - TateA + Cpich + AprR
            End If
            gorot(StartP2)
            ' EndP2 is the arc centre, CornerA in from both sides; in the example it is (42, 24),
            ' so both arc ends lie 2 from it.
            EndP2(1) = Yoko - YokoA + CornerA
            EndP2(2) = Tate - TateA + CornerA
            gorot(EndP2)

            ' Coordinates are absolute: the slot-frame point plus the slot origin Xv, Yv,
            ' formatted to three decimals.
            swc.WriteLine("G00X" & Format(Xv + AprP(1), "0.000") & "Y" & Format(Yv + AprP(2), "0.000"))

            ' With a positive ZFchange the tool rapids only to ZFchange above the cut depth and
            ' feeds the rest with G01; otherwise it rapids straight to Zv.
            If ZFchange > 0.0 Then
                zz = Zv + ZFchange         'ｱﾌﾟﾛｰﾁP

            Else
                zz = Zv

            End If
            swc.WriteLine("G00Z" & Format(zz, "0.000"))

            If ZFchange > 0.0 Then
                swc.WriteLine("G01Z" & Format(Zv, "0.000")) 'G00からG01
            End If

            ' M01 and M03 are output only when ino is 1.
            If ino = 1 Then
                swc.WriteLine("M01")
                swc.WriteLine("M03")
            End If

            ' G41 is applied on the move to AprP2, the top of the Yoko - YokoA side, so the offset
            ' is in place before the first cutting line.
            swc.WriteLine("G01G41X" & Format(Xv + AprP2(1), "0.000") & "Y" & Format(Yv + AprP2(2), "0.000") & "D" & Format(DNo, "0"))
            swc.WriteLine("G01X" & Format(Xv + StartP(1), "0.000") & "Y" & Format(Yv + StartP(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + EndP(1), "0.000") & "Y" & Format(Yv + EndP(2), "0.000") & "I" & Format((EndP2(1) - StartP(1)), "0.000") & "J" & Format((EndP2(2) - StartP(2)), "0.000"))
            ' AprP3 is where the Tate - TateA side meets the Yoko edge, the end of the second
            ' cutting line.
            swc.WriteLine("G01X" & Format(Xv + AprP3(1), "0.000") & "Y" & Format(Yv + AprP3(2), "0.000"))

            swc.WriteLine("G01G40X" & Format(Xv + StartP2(1), "0.000") & "Y" & Format(Yv + StartP2(2), "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))        'Zリターン

        Catch exp As Exception
            ' An error is only reported; lines already written to swc stay in the output.
            MsgBox(exp.Message)
        End Try

    End Sub

    'エクスプローラ
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder currently in txtDir and replaces it only when OK is
        ' chosen.
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    'キャンセルボタン
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, so cancelling still saves the current settings and slot
        ' table.
        Me.Close()
    End Sub

    'データの書き込み
    Private Sub FormLcharacter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Lslot.ini holds one value per line in a fixed order that FormLcharacter_Load reads back
        ' line for line; adding or moving a line here needs the same change there.
        Try
            Dim swini As New System.IO.StreamWriter(Curdr + "\Lslot.ini")

            swini.WriteLine(txtDia.Text)
            swini.WriteLine(txtD.Text)
            swini.WriteLine(txtPitch.Text)
            swini.WriteLine(txtFeed.Text)
            swini.WriteLine(txtSpeed.Text)

            swini.WriteLine(txtD2.Text)
            swini.WriteLine(txtKaisu.Text)
            swini.WriteLine(txtFeed2.Text)
            swini.WriteLine(txtSpeed2.Text)

            swini.WriteLine(txtZrapid.Text)
            swini.WriteLine(txtZFchange.Text)
            swini.WriteLine(txtRH.Text)
            swini.WriteLine(txtFH.Text)

            swini.WriteLine(txtYoko.Text)
            swini.WriteLine(txtTate.Text)
            swini.WriteLine(txtCornerR.Text)
            swini.WriteLine(txtAppr.Text)

            ' Radio groups are stored as numbers: Yes as 1 or 0, and units as 1, 2 or 3, which the
            ' loader maps back to rbnUnit1, rbnUnit1000 and, for any other value, rbnUnit100.
            If RdoBtnYes.Checked = True Then
                swini.WriteLine("1")
            Else
                swini.WriteLine("0")
            End If

            If rbnUnit1.Checked = True Then
                swini.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                swini.WriteLine("2")
            Else
                swini.WriteLine("3")
            End If

            If rbnNC.Checked = True Then
                swini.WriteLine("1")
            Else
                swini.WriteLine("0")
            End If

            If rbnRapid.Checked = True Then
                swini.WriteLine("1")
            Else
                swini.WriteLine("0")
            End If

            ' The folder and the three file names come last, matching the last four reads in the
            ' loader.
            swini.WriteLine(txtDir.Text)
            swini.WriteLine(txtFile.Text)
            swini.WriteLine(txtFile2.Text)
            swini.WriteLine(txtFile3.Text)
            swini.Close()

            'スロットデータを保存
            Dim data As Integer
            Using sw As New System.IO.StreamWriter(Curdr + "\LslotData.ini")
            ' Num2, Xv, Yv, Zv and Av are shared fields and are overwritten while saving.
            Num2 = DataGridView1.RowCount
            For data = 0 To Num2 - 1
                ' CDbl turns an empty cell (Nothing) into 0, so a blank trailing grid row reads as
                ' all zeros.
                Xv = CDbl(DataGridView1.Item(0, data).Value)
                Yv = CDbl(DataGridView1.Item(1, data).Value)
                Zv = CDbl(DataGridView1.Item(2, data).Value)
                Av = CDbl(DataGridView1.Item(3, data).Value)

                ' Saving stops at the first row whose four values are all zero; later rows are not
                ' written, and a real slot at the origin with angle 0 also ends the list.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For

                ' One line of four space-separated values per row, the layout the loader splits
                ' on.
                sw.WriteLine((CStr(Xv)) + " " + (CStr(Yv)) + " " + (CStr(Zv)) + " " + (CStr(Av)))
            Next
            End Using
        Catch exp As Exception
            If English = True Then
                MsgBox((Curdr + "Lslot.ini or LslotData.ini file is can't Write." + vbCrLf + exp.Message), , "Error!")
            Else
                MsgBox((Curdr + "Lslot.ini または、LslotData.iniファイルが書き込めません。" + vbCrLf + exp.Message), , "エラー！")
            End If
        End Try

    End Sub

    'データの読み込み
    Private Sub FormLcharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both ini files are read from and written to the start-up folder.
        Curdr = Application.StartupPath

        Try
            If IO.File.Exists(Curdr + "\Lslot.ini") = True Then
                Using sr As New System.IO.StreamReader(Curdr + "\Lslot.ini")

                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine

                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine

                txtZrapid.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtRH.Text = sr.ReadLine
                txtFH.Text = sr.ReadLine

                txtYoko.Text = sr.ReadLine
                txtTate.Text = sr.ReadLine
                txtCornerR.Text = sr.ReadLine
                txtAppr.Text = sr.ReadLine

                ' CInt of a missing line (Nothing) gives 0, so a file without these lines falls
                ' back to the No, rbnUnit100, Others and Same choices.
                G92 = CInt(sr.ReadLine)
                DataUnit = CInt(sr.ReadLine)
                NCflag = CInt(sr.ReadLine)
                ReturnHeight = CInt(sr.ReadLine)

                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If

                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If

                If ReturnHeight = 1 Then
                    rbnRapid.Checked = True
                Else
                    rbnSame.Checked = True
                End If

                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine
                End Using
            End If

            'L スロットのデータを読み込む
            If IO.File.Exists(Curdr + "\LslotData.ini") = True Then
                ' Each line needs at least four space-separated numbers; a shorter or non-numeric
                ' line throws, and the catch reports it while leaving the rows read so far in the
                ' grid.
                Using sr As New System.IO.StreamReader(Curdr + "\LslotData.ini")
                Dim Line As String
                Dim st() As String
                Dim r As Integer = 0

                Do
                    Line = sr.ReadLine
                    If Line Is Nothing Then
                        Exit Do
                    End If
                    st = Line.Split(" "c)
                    ' r counts only rows added here, so indexing by r assumes the grid holds no
                    ' data rows before loading.
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, r).Value = CDbl(st(0))
                    DataGridView1.Item(1, r).Value = CDbl(st(1))
                    DataGridView1.Item(2, r).Value = CDbl(st(2))
                    DataGridView1.Item(3, r).Value = CDbl(st(3))
                    r = r + 1
                Loop
                End Using

            End If

            ' This relabelling sits in the same Try, so a read error above leaves the Japanese
            ' labels in place.
            If English = True Then
                Me.Text = "L SLOT (OFFSET G41)"
                Label1.Text = "L SLOT"
                Label19.Text = "Height of Rapid Move"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"

                Label37.Text = "Roughing Depth(+)"
                Label38.Text = "Finish Depth(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Corner R"
                Label36.Text = "Angle"
                Label45.Text = "Approach"

                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Offset D No. :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"

                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Offset D No. :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"

                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"

                Label3.Text = "Return H"
                rbnRapid.Text = "Rapid H"
                rbnSame.Text = "Same H"
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"

                btnRead.Text = "Add Read Data"
                btnWrite.Text = "Write Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnInputZ.Text = "Input Value"

                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder"
                Label42.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"
                Label15.Text = "Finish File Name"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"

                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"

                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"

                DataGridView1.Columns(3).HeaderText = "Angle"

            End If

        Catch exp As Exception
            If English = True Then
                MsgBox((Curdr + "\Lslot.ini or \LslotData.ini can't read." & vbCrLf & exp.Message))
            Else
                MsgBox((Curdr + "\Lslot.iniまたは、\LslotData.iniファイルが読めません。" + vbCrLf + exp.Message))
            End If
        End Try

    End Sub

    'ルートグラフ描画
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim fm As New FormGraphCircle

        ' If analysis(0) returns False, the handler stops before any file is checked or drawn.
        If analysis(0) = False Then Exit Sub

        If IO.File.Exists(FilePath) = False Then
            If English = True Then
                Call MessageBox.Show(("There is no Roughing file."), ("Confirmation"))
            Else
                Call MessageBox.Show(("荒取りファイル名が存在しません。"), ("確認"))
            End If

            Exit Sub
        End If

        'ルートグラフのためのデータ作成
        Call ZukeiPlot(1)

        ' ZukeiPlot(1) has just written the slot outline at roughing depth to File9; ncplotC then
        ' parses the roughing NC file, and a result of 1 means nothing is shown.
        Dim Kekka As Integer = ncplotC(FilePath)

        If Kekka = 1 Then
            If English = True Then
                Call MessageBox.Show(("Ther is an Error. and Can't Display."), ("Confirmation"))
            Else
                Call MessageBox.Show(("エラーがあるので描画できません。"), ("確認"))
            End If

            Exit Sub
        End If

        'グラフィック表示
        Call fm.ShowDialog()
        fm.Dispose()

    End Sub

    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim fm As New FormGraphCircle

        ' Same flow as BtnDisp, but for FilePath2 and with the outline drawn at finishing depth by
        ' ZukeiPlot(2).
        If analysis(0) = False Then Exit Sub

        If IO.File.Exists(FilePath2) = False Then
            If English = True Then
                Call MessageBox.Show(("There is no Finish File."), ("Confirmation"))
            Else
                Call MessageBox.Show(("仕上げファイル名が存在しません。"), ("確認"))
            End If

            Exit Sub
        End If

        'ルートグラフのためのデータ作成
        Call ZukeiPlot(2)

        Dim Kekka As Integer = ncplotC(FilePath2)

        If Kekka = 1 Then
            If English = True Then
                Call MessageBox.Show(("Ther is an Error. and Can't Display."), ("Confirmation"))
            Else
                Call MessageBox.Show(("エラーがあるので描画できません。"), ("確認"))
            End If
            Exit Sub
        End If

        'グラフィック表示
        Call fm.ShowDialog()
        fm.Dispose()

    End Sub

    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim fm As New FormGraphCircle

        ' The confirmation file is drawn against the roughing-depth outline, since ZukeiPlot is
        ' called with 1 here.
        If analysis(0) = False Then Exit Sub

        If IO.File.Exists(FilePath3) = False Then
            If English = True Then
                Call MessageBox.Show(("There is no Confirmation File."), ("Confirmation"))
            Else
                Call MessageBox.Show(("確認ファイル名が存在しません。"), ("確認"))
            End If

            Exit Sub
        End If

        'ルートグラフのためのデータ作成
        Call ZukeiPlot(1)

        Dim Kekka As Integer = ncplotC(FilePath3)

        If Kekka = 1 Then
            If English = True Then
                Call MessageBox.Show(("Ther is an Error. and Can't Display."), ("Confirmation"))
            Else
                Call MessageBox.Show(("エラーがあるので描画できません。"), ("確認"))
            End If

            Exit Sub
        End If

        'グラフィック表示
        Call fm.ShowDialog()
        fm.Dispose()

    End Sub

    '図形描画
    Private Sub ZukeiPlot(ByVal flag As Integer)
        ' Writes each slot's outline to File9 as numbered records and gives Area1 points at the
        ' top Zv and at the floor H. Each record is a code line followed by one line of
        ' space-separated values, and the file ends with -9999.
        Dim H As Double
        Dim i As Integer

        ' Opening File9 replaces its previous contents; the writer lives in the shared Ssw field
        ' and is closed at the end.
        Ssw = New System.IO.StreamWriter(Curdr + "\File9")
        Area1.clear()

        YokoX = Yoko
        TateX = Tate

        ' Only the first Num rows are drawn, so Num must already hold the slot count.
        For i = 0 To Num - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            ' The row's angle is copied to the shared Angle field before Kakudo is called.
            Angle = Av

            ' H is the slot floor: the row's Z minus the roughing depth for flag 1, otherwise
            ' minus the finishing depth. Example: Zv 0 and RoughH 5 give H = -5.
            If flag = 1 Then
                H = Zv - RoughH
            Else
                H = Zv - FinishH
            End If
            ' Two 1014 records at the slot origin, identical except for the fourth value, 5.0 then
            ' 3.0.
            Ssw.WriteLine("1014")
            Ssw.WriteLine((CStr(Xv)) + " " + (CStr(Yv)) + " " + (CStr(Zv)) + " " + (CStr(5.0)) + " " + "1.0")
            Ssw.WriteLine("1014")
            Ssw.WriteLine((CStr(Xv)) + " " + (CStr(Yv)) + " " + (CStr(Zv)) + " " + (CStr(3.0)) + " " + "1.0")

            ' xy1 to xy5 and cnt1 are read after this call as offsets from the slot origin.
            Call Kakudo(Tate, Yoko, CornerR, 0.0)
            ' Three points per level go to Area1: xy1 shifted by +CutR, xy2 by -CutR, and cnt1 by
            ' -CutterD on both axes.
            Area1.pnt(Xv + xy1(1) + CutR, Yv + xy1(2) + CutR, Zv)
            Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, Zv)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, Zv)

            ' A 1011 record is a straight line given as start X Y Z then end X Y Z; the two lines
            ' run xy2 to xy3 and xy4 to xy5.
            Ssw.WriteLine("1011") '直線
            Ssw.WriteLine((Xv + xy2(1)) & " " & (Yv + xy2(2)) & " " & (Zv) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (Zv))

            Ssw.WriteLine("1011") '直線
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (Zv) & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & (Zv))

            ' A -9988 record is an arc: centre X Y, radius CornerR, the value 3, then the start X
            ' Y Z at xy3 and the end X Y Z at xy4.
            Ssw.WriteLine("-9988") '円弧
            Ssw.WriteLine((Xv + cnt1(1)) & " " & (Yv + cnt1(2)) & " " & (CornerR) & " " & (3) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (Zv) & " " & (Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (Zv))

            ' The same three points, two lines and arc are repeated at the floor height H.
            Area1.pnt(Xv + xy1(1) + CutR, Yv + xy1(2) + CutR, H)
            Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, H)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, H)

            Ssw.WriteLine("1011") '直線
            Ssw.WriteLine((Xv + xy2(1)) & " " & (Yv + xy2(2)) & " " & (H) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (H))

            Ssw.WriteLine("1011") '直線
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (H) & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & (H))

            Ssw.WriteLine("-9988") '円弧
            Ssw.WriteLine((Xv + cnt1(1)) & " " & (Yv + cnt1(2)) & " " & (CornerR) & " " & (3) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (H) & " " & (Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (H))

        Next

        ' -9999 marks the end of the records.
        Ssw.WriteLine("-9999") 'END CODE
        Ssw.Close()

    End Sub

End Class
