' Generates three NC programs for a rectangular pocket: roughing, finishing and confirmation. Each
' program repeats the pocket at every position listed in DataGridView1. btnExe_Click validates the
' input through analysis(1), asks before overwriting, and writes each file's header and spindle
' start. It then calls, for each grid row, the SikakuAra, SikakuSiage or SikakuCheck routine
' chosen by SLeft, passing either the full pocket size or a series of nested sizes around an
' island. Per-row X, Y, Z and Angle values and the writers swr, swf and swc are shared fields read
' by those routines, while Kakudo builds one rectangle's tool-centre corner and approach points
' into shared point arrays after priming the rotation with Angle.
Option Strict Off
Option Explicit On
Partial Public Class FormSikakuana
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs the whole generation in one pass. The files are written strictly in order rough,
	''' finish, confirmation, each opened, filled and closed before the next. Any exception closes
	''' whichever writers are set and shows its message.
	''' </summary>
	Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim KeepTate, KeepYoko, KeepCorner, KeepCorner2 As Double
        Dim tatech, yokoch, rowch As Double
		Dim row As Integer
		' The Sima arrays are used from index 1: index 1 is the island strip and index SimaKai is
		' the full pocket. Their starting size of 20 is replaced by the ReDim in the island block.
		Dim SimaTate(20), SimaYoko(20), SimaCorner(20) As Double
		Dim RoughKaisu, FinishStart, FinishEnd, SimaKai As Integer

        Try

            ' Both mode flags start at 0 on each click, so the island branches below run only if a
            ' flag is set to 1 after this point.
            SimaKakou = 0
            TeimenSiage = 0

            'analysis
            If analysis(1) = False Then
                Exit Sub
            End If

            ' One prompt covers all three outputs. Cancel leaves every existing file as it is; OK
            ' overwrites all three.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            'Write NcCode  Rough
            swr = New System.IO.StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(RECTANGLE HOLE ROUGHING -OFFSET)")
            ' The header records the cut style from SLeft and Herical as comment text only; the
            ' motion itself comes from the Sikaku routines.
            If SLeft = 1 Then
                If Herical = 1 Then
                    swr.WriteLine("(HERICAL CUT - START LEFT UP)")
                Else
                    swr.WriteLine("(CONSTANT INTERVAL CUT - START LEFT UP)")
                End If
            Else
                If Herical = 1 Then
                    swr.WriteLine("(HERICAL CUT - START CENTER)")
                Else
                    swr.WriteLine("(CONSTANT INTERVAL CUT - START CENTER)")
                End If
            End If

            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  D" + Format(DNo, "0") + ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            swr.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") + "  CORNER " + Format(CornerR, "0.000") + " R)")
            swr.WriteLine("(DEPTH " + Format(RoughH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")
            Dim MDWR As String
            Dim DwellText As String
            ' In deep intermittent mode the header also lists the depth per pass and where Z
            ' retracts to: Zup above, or the rapid height when ZUpFlag is not 1. It also lists the
            ' dwell entries DwellStr(1) to DwellStr(ListCount), each preceded by a space, or NONE.
            If DeepMode = 1 Then
                If ZUpFlag = 1 Then
                    MDWR = Format(Zup, "0.00") + " UP"
                Else
                    MDWR = "RAPID MOVE Z HEIGHT"
                End If
                DwellText = ""
                If DwellFlag = 1 Then
                    Dim WRI2 As Integer
                    For WRI2 = 1 To ListCount
                        DwellText = DwellText + " " + DwellStr(WRI2)
                    Next WRI2
                Else
                    DwellText = " NONE"
                End If
                swr.WriteLine("(CUT DEEP INTERMITTENT MODE)")
                swr.WriteLine("(DEPTH AT 1 TIME: " + Format(DepthPich, "0.00") + "  Z UP POINT: " + MDWR + "  INSERT:" + DwellText + " )")
            End If
            ' With G92, the current spot is declared as X0 Y0 at the rapid height. Otherwise the
            ' program moves in absolute mode to the rapid height first and then to X0 Y0, so Z
            ' clears before any XY move.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are set before M03 starts the spindle, using the roughing
            ' values Speed and Feed.
            swr.WriteLine("S" + Format(Speed, "0"))
            swr.WriteLine("F" + Format(Feed, "0"))
            swr.WriteLine("M03")

            '島加工処理
            If SimaKakou = 1 Then

                ' Mhen1 is the band between the pocket wall and the island along the shorter side.
                ' Example: Tate 60, Yoko 40 and SimaHaba 8 give Mhen1 = 20 - 4 = 16. With StdHaba
                ' 4 that is 4 steps of Mhen2 = 4, and MaxHaba 5 leaves the count unchanged.
                Dim Mhen1 As Double
                If Yoko >= Tate Then
                    Mhen1 = Tate / 2
                Else
                    Mhen1 = Yoko / 2
                End If
                Mhen1 = Mhen1 - SimaHaba / 2

                SimaKai = Fix(Mhen1 / StdHaba)
                ' Forcing at least one step means Mhen2 below never divides by zero when the band
                ' is narrower than StdHaba.
                If SimaKai = 0 Then SimaKai = 1

                Dim Mhen2 As Double
                Mhen2 = Mhen1 / SimaKai
                ' A single extra step is added, and the new Mhen2 is not compared with MaxHaba
                ' again.
                If Mhen2 > MaxHaba Then
                    SimaKai = SimaKai + 1
                    Mhen2 = Mhen1 / SimaKai
                End If

                ' One more entry holds the full-size pocket, so the example gives SimaKai 5. The
                ' Sima arrays are sized so that SimaKai is their upper bound.
                SimaKai = SimaKai + 1
                ReDim SimaTate(SimaKai), SimaYoko(SimaKai), SimaCorner(SimaKai)

                ' The Keep values start at the full pocket and shrink by 2*Mhen2 per level as the
                ' loop walks inward.
                KeepTate = Tate
                KeepYoko = Yoko
                KeepCorner = CornerR

                ' Levels are filled from SimaKai down to 1, so each inner level derives from the
                ' one just outside it. Continuing the example with CornerR 10 and CutR 3 (sizes as
                ' Tate x Yoko): level 5 is 60x40 R10 and level 4 is 52x32 R6. Levels 3 (44x24) and
                ' 2 (36x16) both keep R6, and level 1 is 28x8 R3.
                For row = SimaKai To 1 Step -1
                    ' Level 1 is the strip beside the island. Its long side is the level-2 size
                    ' less another 2*Mhen2, and its short side is SimaHaba; equal Tate and Yoko
                    ' take the Else branch.
                    If row = 1 Then
                        If Tate > Yoko Then
                            SimaTate(row) = KeepTate - Mhen2 * 2
                            SimaYoko(row) = SimaHaba
                        Else
                            SimaTate(row) = SimaHaba
                            SimaYoko(row) = KeepYoko - Mhen2 * 2
                        End If
                        ' A strip narrower than twice the corner radius gets a corner of half its
                        ' width. That corner is reduced by 1 when the result still reaches CutR.
                        If SimaHaba < KeepCorner * 2 Then
                            If SimaHaba / 2 >= CutR + 1 Then
                                SimaCorner(row) = SimaHaba / 2 - 1
                            Else
                                SimaCorner(row) = SimaHaba / 2
                            End If
                        Else
                            SimaCorner(row) = KeepCorner
                        End If
                    Else
                        If row = SimaKai Then
                            SimaTate(row) = KeepTate
                            SimaYoko(row) = KeepYoko
                            SimaCorner(row) = KeepCorner
                        Else
                            KeepTate = KeepTate - Mhen2 * 2
                            KeepYoko = KeepYoko - Mhen2 * 2
                            ' The corner shrinks with the walls while it stays at least CutR.
                            ' Below that, it is capped from the shorter side only when that side
                            ' is under twice the current corner; otherwise it is left unchanged.
                            KeepCorner2 = KeepCorner - Mhen2

                            If KeepCorner2 >= CutR Then
                                KeepCorner = KeepCorner2
                            Else
                                If KeepTate > KeepYoko Then
                                    If KeepYoko < KeepCorner * 2 Then
                                        If KeepYoko / 2 >= (CutR + 1) Then
                                            KeepCorner = KeepYoko / 2 - 1
                                        Else
                                            KeepCorner = KeepYoko / 2
                                        End If
                                    End If
                                Else
                                    If KeepTate < KeepCorner * 2 Then
                                        If KeepTate / 2 >= (CutR + 1) Then
                                            KeepCorner = KeepTate / 2 - 1
                                        Else
                                            KeepCorner = KeepTate / 2
                                        End If
                                    End If
                                End If
                            End If

                            SimaTate(row) = KeepTate
                            SimaYoko(row) = KeepYoko
                            SimaCorner(row) = KeepCorner
                        End If
                    End If
                Next row

            End If

            ' Rows 0 to Num-1 of DataGridView1 supply X, Y, Z and angle in columns 0 to 3. Angle
            ' is set per row because Kakudo reads it when building points.
            For row = 0 To Num - 1
                Xv = DataGridView1.Item(0, row).Value
                Yv = DataGridView1.Item(1, row).Value
                Zv = DataGridView1.Item(2, row).Value
                Av = DataGridView1.Item(3, row).Value
                Angle = Av
                swr.WriteLine("(----  NO " + Format(row + 1, "0") + "  ----)")
                swr.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")

                If SimaKakou = 1 Then

                    ' Levels run from 1 upward, so the island strip is roughed first and the full
                    ' pocket last. Each level passes 0 as the last argument, where the
                    ' single-pocket case passes SimaFlag.
                    For RoughKaisu = 1 To SimaKai
                        tatech = SimaTate(RoughKaisu)
                        yokoch = SimaYoko(RoughKaisu)
                        rowch = SimaCorner(RoughKaisu)

                        swr.WriteLine("(------------------------------------------)")
                        swr.WriteLine("(WIDTH " + Format(yokoch, "0.000") + "  LENGTH " + Format(tatech, "0.000") + "  CORNER " + Format(rowch, "0.000") + " R)")

                        If SLeft = 1 Then
                            SikakuAra2(tatech, yokoch, rowch, 0)
                        Else
                            SikakuAra1(tatech, yokoch, rowch, 0)
                        End If
                    Next RoughKaisu

                Else
                    tatech = Tate
                    yokoch = Yoko
                    rowch = CornerR

                    If SLeft = 1 Then
                        SikakuAra2(tatech, yokoch, rowch, SimaFlag)
                    Else
                        SikakuAra1(tatech, yokoch, rowch, SimaFlag)
                    End If
                End If
            Next row

            ' The trailer returns to X0 Y0, stops the spindle (M05), ends the program (M02) and
            ' closes the tape with %. The rough file is then closed before the finish file is
            ' opened.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()
            'Write NcCode  Finish
            swf = New System.IO.StreamWriter(FilePath2)
            swf.WriteLine("%")
            swf.WriteLine("(RECTANGLE HOLE FINISH -OFFSET)")
            If SLeft = 1 Then
                If Herical = 1 Then
                    swf.WriteLine("(HERICAL CUT - START LEFT UP)")
                Else
                    swf.WriteLine("(CONSTANT INTERVAL CUT - START LEFT UP)")
                End If
            Else
                If Herical = 1 Then
                    swf.WriteLine("(HERICAL CUT - START CENTER)")
                Else
                    swf.WriteLine("(CONSTANT INTERVAL CUT - START CENTER)")
                End If
            End If
            swf.WriteLine("(------------------------------------------)")
            ' The finish header uses the second tool set: CutterD2, DNo2, FinishH, Speed2 and
            ' Feed2.
            swf.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  D" + Format(DNo2, "0") + ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            swf.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGHT " + Format(Tate, "0.000") + "  CORNER " + Format(CornerR, "0.000") + " R)")
            swf.WriteLine("(DEPTH " + Format(FinishH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" + Format(Speed2, "0"))
            swf.WriteLine("F" + Format(Feed2, "0"))
            swf.WriteLine("M03")

            For row = 0 To Num - 1
                Xv = DataGridView1.Item(0, row).Value
                Yv = DataGridView1.Item(1, row).Value
                Zv = DataGridView1.Item(2, row).Value
                Av = DataGridView1.Item(3, row).Value
                Angle = Av
                swf.WriteLine("(----  NO " + Format(row + 1, "0") + "  ----)")
                swf.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")

                ' Face finishing reuses SimaKai and the Sima arrays filled in the island block, so
                ' its loop covers only the levels that block produced on this click.
                If TeimenSiage = 1 Then

                    For RoughKaisu = 1 To SimaKai
                        tatech = SimaTate(RoughKaisu)
                        yokoch = SimaYoko(RoughKaisu)
                        rowch = SimaCorner(RoughKaisu)

                        ' Each level gets a start/end pair: innermost 1/1, middle levels 1/2,
                        ' outermost Kaisu/3. The plain pocket below gets Kaisu/0. With SimaKai 5
                        ' the pairs are 1/1, 1/2, 1/2, 1/2 and Kaisu/3.
                        If RoughKaisu = 1 Then
                            FinishStart = 1
                            FinishEnd = 1
                        Else
                            If RoughKaisu = SimaKai Then
                                FinishStart = Kaisu
                                FinishEnd = 3
                            Else
                                FinishStart = 1
                                FinishEnd = 2
                            End If
                        End If

                        swf.WriteLine("(------------------------------------------)")
                        swf.WriteLine("(WIDTH " + Format(yokoch, "0.000") + "  LENGTH " + Format(tatech, "0.000") + "  CORNER " + Format(rowch, "0.000") + " R)")

                        If SLeft = 1 Then
                            SikakuSiage2(tatech, yokoch, rowch, FinishStart, FinishEnd)
                        Else
                            SikakuSiage1(tatech, yokoch, rowch, FinishStart, FinishEnd)
                        End If

                    Next RoughKaisu

                Else
                    tatech = Tate
                    yokoch = Yoko
                    rowch = CornerR
                    FinishStart = Kaisu
                    FinishEnd = 0

                    If SLeft = 1 Then
                        SikakuSiage2(tatech, yokoch, rowch, FinishStart, FinishEnd)
                    Else
                        SikakuSiage1(tatech, yokoch, rowch, FinishStart, FinishEnd)
                    End If
                End If
            Next row

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()
            'Write NcCode conf.
            swc = New System.IO.StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(RECTANGLE HOLE CONFIRMATION -OFFSET)")
            If SLeft = 1 Then
                If Herical = 1 Then
                    swc.WriteLine("(HERICAL CUT - START LEFT UP)")
                Else
                    swc.WriteLine("(CONSTANT INTERVAL CUT - START LEFT UP)")
                End If
            Else
                If Herical = 1 Then
                    swc.WriteLine("(HERICAL CUT - START CENTER)")
                Else
                    swc.WriteLine("(CONSTANT INTERVAL CUT - START CENTER)")
                End If
            End If
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  D" + Format(DNo, "0") + ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            swc.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") + "  CORNER " + Format(CornerR, "0.000") + " R)")
            swc.WriteLine("(DEPTH " + Format(RoughH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" + Format(Speed, "0"))
            swc.WriteLine("F" + Format(Feed, "0"))
            swc.WriteLine("M03")

            For row = 0 To Num - 1
                Xv = DataGridView1.Item(0, row).Value
                Yv = DataGridView1.Item(1, row).Value
                Zv = DataGridView1.Item(2, row).Value
                Av = DataGridView1.Item(3, row).Value
                Angle = Av
                swc.WriteLine("(----  NO " + Format(row + 1, "0") + "  ----)")
                swc.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")

                If SimaKakou = 1 Then

                    For RoughKaisu = 1 To SimaKai
                        tatech = SimaTate(RoughKaisu)
                        yokoch = SimaYoko(RoughKaisu)
                        rowch = SimaCorner(RoughKaisu)

                        swc.WriteLine("(------------------------------------------)")
                        swc.WriteLine("(WIDTH " + Format(yokoch, "0.000") + "  LENGTH " + Format(tatech, "0.000") + "  CORNER " + Format(rowch, "0.000") + " R)")

                        If SLeft = 1 Then
                            SikakuCheck2(tatech, yokoch, rowch)
                        Else
                            SikakuCheck1(tatech, yokoch, rowch)
                        End If

                    Next RoughKaisu

                Else
                    tatech = Tate
                    yokoch = Yoko
                    rowch = CornerR

                    If SLeft = 1 Then
                        SikakuCheck2(tatech, yokoch, rowch)
                    Else
                        SikakuCheck1(tatech, yokoch, rowch)
                    End If
                End If
            Next row

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' The writers are fields, so any writer opened before the failure is closed here.
            ' After the message is shown, no later file is written.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Computes the tool-centre path of one rectangle for cutter radius CutA. The path has a
    ''' top-centre point, corner arc ends xy3 to xy10 with centres cnt2 to cnt5, and an approach arc
    ''' centred at cnt1 with ends xy1 and xy11. The Y extent comes from half of TateA and the X
    ''' extent from half of YokoA.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Integer)
        ' This is the square root of 2, used to place xy1 and xy11 at 45 degrees on the approach
        ' circle.
        Dim KakudoMath As Double = 1.41421356
        Dim rotmat(6) As Integer
        Dim rotx(6) As Double
        Dim kakou As Double
        ' kakou is the corner radius left for the tool centre; a cutter larger than the corner
        ' gives kakou 0, a sharp corner. com5 is likewise the approach radius for the tool centre,
        ' clamped at 0.
        kakou = CornerA - CutA
        If kakou < 0 Then kakou = 0
        Dim com5 As Double
        If AprR <= CutA Then
            com5 = 0
        Else
            com5 = AprR - CutA
        End If

        ' rot3dp is primed with Angle before any point is built, and every point below is handed
        ' to gorot right after it is set.
        rotmat(1) = 1
        rotmat(2) = 0
        rotx(1) = Angle
        Call rot3dp(rotmat, rotx)
        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0
        Dim ya, xt, xy As Double
        ' The half sizes are reduced by the cutter radius and clamped at 0, so a cutter wider than
        ' the rectangle gives a zero extent instead of a negative one.
        xt = TateA / 2 - CutA
        If xt < 0 Then xt = 0
        ya = YokoA / 2 - CutA
        If ya < 0 Then ya = 0

        ' Example: AprR 5, CutA 3 and TateA 26 give com5 2, xy about 1.414 and xt 10. So cnt1 is
        ' (0, 8) and xy1 is (1.414, 9.414), exactly com5 from cnt1.
        xy = com5 / KakudoMath
        xy1(1) = xy
        xy1(2) = xt - com5 + xy
        Call gorot(xy1)
        ' The points go from the top centre toward -X. xy3/xy4 bound the corner at cnt2, xy5/xy6
        ' the corner at cnt3, xy7/xy8 the one at cnt4 and xy9/xy10 the one at cnt5, each point
        ' sitting kakou from its corner's centre along a straight edge.
        xy2(1) = 0
        xy2(2) = xt
        Call gorot(xy2)
        xy3(1) = kakou - ya
        xy3(2) = xt
        Call gorot(xy3)
        xy4(1) = -ya
        xy4(2) = xt - kakou
        Call gorot(xy4)
        xy5(1) = -ya
        xy5(2) = kakou - xt
        Call gorot(xy5)
        xy6(1) = kakou - ya
        xy6(2) = -xt
        Call gorot(xy6)
        xy7(1) = ya - kakou
        xy7(2) = -xt
        Call gorot(xy7)
        xy8(1) = ya
        xy8(2) = kakou - xt
        Call gorot(xy8)
        xy9(1) = ya
        xy9(2) = xt - kakou
        Call gorot(xy9)
        xy10(1) = ya - kakou
        xy10(2) = xt
        Call gorot(xy10)
        xy11(1) = -xy
        xy11(2) = xt - com5 + xy
        Call gorot(xy11)
        cnt1(1) = 0
        cnt1(2) = xt - com5
        Call gorot(cnt1)
        cnt2(1) = kakou - ya
        cnt2(2) = xt - kakou
        Call gorot(cnt2)
        cnt3(1) = kakou - ya
        cnt3(2) = kakou - xt
        Call gorot(cnt3)
        cnt4(1) = ya - kakou
        cnt4(2) = kakou - xt
        Call gorot(cnt4)
        cnt5(1) = ya - kakou
        cnt5(2) = xt - kakou
        Call gorot(cnt5)

        ' When ist is 1 and there is an approach arc, isxx counts a rectangle whose approach point
        ' falls below the bottom edge or lies outside the X half-width. The Exit Sub keeps one
        ' call from counting twice.
        If ist = 1 And com5 > 0 Then
            If xt - com5 + xy < -xt Then
                isxx = isxx + 1
                Exit Sub
            End If
            If xy > ya Then
                isxx = isxx + 1
            End If
        End If


    End Sub
End Class
