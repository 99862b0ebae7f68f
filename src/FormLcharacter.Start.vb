' Generates three NC programs for an L-shaped slot from the form's settings: a roughing program, a
' finishing program and a confirmation program, each written to its own file through the shared
' writers swr, swf and swc. btnExe_Click validates the input with analysis(1), asks before
' overwriting, and writes each file's header. It then takes every DataGridView1 row, copies its X,
' Y, Z and angle into the shared fields Xv, Yv, Zv, Av and Angle, and calls SikakuAra, SikakuSiage
' or SikakuCheck to emit the contour at that position. Those routines read the shared fields and
' the open writer, so each call must come after the row values are set and while its file is open.
' When SimaKakou is 1, each position is cut as NC nested contours that grow by Cpich up to the
' full size.
Option Strict Off
Option Explicit On
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the rough, finish and confirmation files in that order; any exception closes
    ''' whichever writers exist and shows the message.
    ''' </summary>
    Private Sub btnExe_Click(sender As System.Object, e As System.EventArgs) Handles btnExe.Click
        ' Number of nested contours; it stays 0 unless the SimaKakou branch sets it, and the
        ' TeimenSiage finish loop reuses it.
        Dim NC As Integer
        ' Passes use indexes 1 to NC; the arrays are resized to NC once it is known.
        Dim TateA(20), YokoA(20), CornerA(20) As Double
        Dim xx As Integer
        Dim YokoX, TateX As Double
        Dim HA10 As Double
        Dim Setcornerr As Double
        Dim tcalc, ycalc As Double

        Try
            ' Both flags are cleared on every click, so the nested-contour branches run only if
            ' they are 1 by the time they are tested.
            SimaKakou = 0
            TeimenSiage = 0
            '-------------------------------------------------
            '２．データ入力解析
            '-------------------------------------------------
            If analysis(1) = False Then
                ' Leaves before any file is opened, so nothing is written when analysis(1) reports
                ' failure.
                Return
            End If
            '-------------------------------------------------
            '３．ファイル名の存在チェック
            '-------------------------------------------------
            If (System.IO.File.Exists(FilePath) = True) Or (System.IO.File.Exists(FilePath2) = True) Or (System.IO.File.Exists(FilePath3) = True) Then
                ' One prompt covers all three files; Cancel exits before any of them is created or
                ' truncated.
                If English = True Then
                    If System.Windows.Forms.MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If System.Windows.Forms.MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            '-------------------------------------------------
            '５－１．条件数値変換（一番目の加工深さ）
            'ＮＣコード作成：荒
            '-------------------------------------------------
            swr = New System.IO.StreamWriter(FilePath)
            'ファイルオープン（テキストモード書込み）
            swr.WriteLine("%")
            ' The parenthesized lines are G-code comments that record the tool, safe height, slot
            ' size and depth for the operator.
            swr.WriteLine("(L SLOT ROUGHING -OFFSET)")
            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")

            ' With G92 the current position is declared as X0 Y0 at RapidZ; otherwise the program
            ' moves in absolute mode to RapidZ and then rapids to X0 Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            '   コード作成：スピンドル上昇
            swr.WriteLine("S" & Format(Speed, "0"))
            '   コード作成：Ｆ設定
            swr.WriteLine("F" & Format(Feed, "0"))
            ' The spindle is started only after S and F are set, so every cutting move below uses
            ' them.
            swr.WriteLine("M03")

            If SimaKakou = 1 Then
                '★島加工の荒のための処理

                If Yoko >= Tate Then
                    ' YokoX takes the smaller of Yoko and Tate, so the number of steps is set by
                    ' the narrower side.
                    YokoX = Tate
                Else
                    YokoX = Yoko
                End If

                ' TateX is the span left to step across after CutR is subtracted; Fix truncates
                ' the step count toward zero.
                TateX = YokoX - CutR

                'ZiyouKaisu:送り回数の取得
                NC = Fix(TateX / StdHaba)
                ' A zero count would divide by zero in Cpich, so at least one contour is forced.
                If NC = 0 Then NC = 1
                '荒１回当たりの幅：Cpichを求める
                Cpich = TateX / NC
                ' Example: YokoX 20, CutR 5 gives TateX 15; StdHaba 4 gives NC = Fix(3.75) = 3 and
                ' Cpich 5; if MaxHaba is 4.5, NC becomes 4 and Cpich 3.75. Only one extra step is
                ' added, so the final Cpich can still exceed MaxHaba.
                If Cpich > MaxHaba Then
                    NC = NC + 1
                    Cpich = TateX / NC
                End If
                ' ReDim without Preserve gives arrays with indexes 0 to NC; index 0 is never used.
                ReDim TateA(NC), YokoA(NC), CornerA(NC)

                '配列に格納
                tcalc = Tate
                ycalc = Yoko
                Setcornerr = CornerR

                ' The outermost contour (full Tate, Yoko, CornerR) goes into index NC, and each
                ' lower index shrinks both sides by Cpich, so pass 1 is the smallest contour.
                For xx = NC To 1 Step -1
                    If xx = NC Then
                        TateA(xx) = tcalc
                        YokoA(xx) = ycalc
                        CornerA(xx) = Setcornerr
                    Else
                        ' Example with Tate 30, Yoko 20, CornerR 8, Cpich 6, CutR 2 and NC 3:
                        ' index 3 holds (30, 20, 8), index 2 holds (24, 14, 2) and index 1 holds
                        ' (18, 8, 2).
                        tcalc = tcalc - Cpich
                        ycalc = ycalc - Cpich
                        YokoX = YokoX - Cpich

                        ' The corner radius shrinks with the contour while it stays smaller than
                        ' the remaining width YokoX and at least CutR.
                        HA10 = Setcornerr - Cpich

                        If HA10 < YokoX And HA10 >= CutR Then
                            Setcornerr = HA10
                        ElseIf YokoX <= Setcornerr Then
                            If (YokoX - CutR) > 1 Then
                                Setcornerr = CutR + 1
                            Else
                                Setcornerr = CutR
                            End If
                        End If

                        TateA(xx) = tcalc
                        YokoA(xx) = ycalc
                        CornerA(xx) = Setcornerr

                    End If
                Next
                '★島加工の荒のための処理　終わり
            End If

            ' The same row loop is repeated for each of the three files, so all files visit the
            ' grid positions in the same order.
            Dim NCr As Integer
            For NCr = 0 To Num - 1
                ' Xv, Yv, Zv and Angle are shared fields that SikakuAra and the other writers
                ' read, so they must be assigned before the calls below.
                Xv = DataGridView1.Item(0, NCr).Value
                Yv = DataGridView1.Item(1, NCr).Value
                Zv = DataGridView1.Item(2, NCr).Value
                Av = DataGridView1.Item(3, NCr).Value
                Angle = Av
                swr.WriteLine("(----  NO " & Format(NCr + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' Contours run from index 1 upward, so each position is cut from the smallest
                ' contour out to the full size.
                If SimaKakou = 1 Then
                    For xx = 1 To NC

                        tcalc = TateA(xx)
                        ycalc = YokoA(xx)
                        Setcornerr = CornerA(xx)

                        '★島加工のため
                        swr.WriteLine("(------------------------------------------)")
                        swr.WriteLine("(WIDTH " & Format(ycalc, "0.000") & "  LENGTH " & Format(tcalc, "0.000") & "  CORNER " & Format(Setcornerr, "0.000") & " R)")

                        '-------------------------------------------------
                        '　粗面加工(Ｌ字)
                        'クラス名：FormLcharacter 関数名：SikakuAra
                        '-------------------------------------------------
                        SikakuAra(tcalc, ycalc, Setcornerr, xx)
                    Next
                Else

                    ' Without nested contours, a single full-size contour is written with ino 1,
                    ' which uses the outside approach point.
                    tcalc = Tate
                    ycalc = Yoko
                    Setcornerr = CornerR

                    '-------------------------------------------------
                    '　粗面加工(Ｌ字)
                    'クラス名：FormLcharacter 関数名：SikakuAra
                    '-------------------------------------------------
                    SikakuAra(tcalc, ycalc, Setcornerr, 1)

                End If

            Next


            'ファイルの終了
            swr.WriteLine("G00X0Y0")
            ' M05 stops the spindle and M02 ends the program after the tool returns to X0 Y0.
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()




            '-------------------------------------------------
            '５－２．条件数値変換（二番目の加工深さ）
            'ＮＣコード作成：上
            '-------------------------------------------------
            swf = New System.IO.StreamWriter(FilePath2)
            'ファイルオープン（テキストモード書込み）
            swf.WriteLine("%")
            ' The finish file uses the second tool, D number, speed and feed, and cuts at FinishH
            ' instead of RoughH.
            swf.WriteLine("(L SLOT FINISH -OFFSET)")
            swf.WriteLine("(------------------------------------------)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & ")")

            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")

            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If

            'コード作成：スピンドル上昇
            swf.WriteLine("S" & Format(Speed2, "0"))
            'コード作成：Ｆ設定
            swf.WriteLine("F" & Format(Feed2, "0"))

            swf.WriteLine("M03")

            ' The grid is read again here, so row values are taken from the grid cells and not
            ' from the values left by the roughing loop.
            For NCr = 0 To Num - 1
                Xv = DataGridView1.Item(0, NCr).Value
                Yv = DataGridView1.Item(1, NCr).Value
                Zv = DataGridView1.Item(2, NCr).Value
                Av = DataGridView1.Item(3, NCr).Value
                Angle = Av
                swf.WriteLine("(----  NO " & Format(NCr + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                ' The finish contours reuse TateA, YokoA, CornerA and NC from the roughing
                ' section; with NC at 0 this loop writes nothing.
                If TeimenSiage = 1 Then

                    For xx = 1 To NC
                        Dim KaisuA As Integer
                        Dim Zflag As Integer
                        tcalc = TateA(xx)
                        ycalc = YokoA(xx)
                        Setcornerr = CornerA(xx)
                        ' Zflag tells SikakuSiage which contour this is: 0 alone, 1 first, 2
                        ' middle, 3 last. Only a lone or last contour is repeated Kaisu times.
                        ' Example NC 3: (KaisuA, Zflag) is (1, 1), (1, 2), (Kaisu, 3).
                        If NC = 1 Then
                            KaisuA = Kaisu
                            Zflag = 0
                        ElseIf xx = 1 Then
                            KaisuA = 1
                            Zflag = 1
                        ElseIf xx = NC Then
                            KaisuA = Kaisu
                            Zflag = 3
                        Else
                            KaisuA = 1
                            Zflag = 2
                        End If

                        '★島加工のため
                        swf.WriteLine("(------------------------------------------)")
                        swf.WriteLine("(WIDTH " & Format(ycalc, "0.000") & "  LENGTH " & Format(tcalc, "0.000") & "  CORNER " & Format(Setcornerr, "0.000") & " R)")

                        SikakuSiage(tcalc, ycalc, Setcornerr, KaisuA, Zflag)
                    Next

                Else

                    Dim KaisuA As Integer
                    Dim Zflag As Integer

                    ' A single full-size contour with Zflag 0 both approaches and retracts within
                    ' its own call.
                    tcalc = Tate
                    ycalc = Yoko
                    Setcornerr = CornerR

                    KaisuA = Kaisu
                    Zflag = 0

                    SikakuSiage(tcalc, ycalc, Setcornerr, KaisuA, Zflag)

                End If
            Next

            'ファイルの終了
            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()


            '-------------------------------------------------
            '５－３．条件数値変換（一番目の加工深さ）
            'ＮＣコード作成：確認
            '-------------------------------------------------
            swc = New System.IO.StreamWriter(FilePath3)
            'ファイルオープン（テキストモード書込み）
            swc.WriteLine("%")
            ' The confirmation file repeats the roughing header values (first tool, Speed, Feed,
            ' RoughH) and draws its contours through SikakuCheck.
            swc.WriteLine("(L SLOT CONFIRMATION -OFFSET)")
            swc.WriteLine("(------------------------------------------)")

            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")

            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")


            For NCr = 0 To Num - 1
                Xv = DataGridView1.Item(0, NCr).Value
                Yv = DataGridView1.Item(1, NCr).Value
                Zv = DataGridView1.Item(2, NCr).Value
                Av = DataGridView1.Item(3, NCr).Value
                Angle = Av
                swc.WriteLine("(----  NO " & Format(NCr + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' It follows the same contour order as roughing, keyed on SimaKakou and not on
                ' TeimenSiage.
                If SimaKakou = 1 Then
                    For xx = 1 To NC

                        tcalc = TateA(xx)
                        ycalc = YokoA(xx)
                        Setcornerr = CornerA(xx)

                        '★島加工のため
                        swc.WriteLine("(------------------------------------------)")
                        swc.WriteLine("(WIDTH " & Format(ycalc, "0.000") & "  LENGTH " & Format(tcalc, "0.000") & "  CORNER " & Format(Setcornerr, "0.000") & " R)")

                        SikakuCheck(tcalc, ycalc, Setcornerr, xx)
                    Next xx
                Else

                    tcalc = Tate
                    ycalc = Yoko
                    Setcornerr = CornerR

                    SikakuCheck(tcalc, ycalc, Setcornerr, 1)
                End If
            Next

            'ファイルの終了
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()



            '完了メッセージ
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Writers may already be closed or never opened when the exception occurs, so each is
            ' closed only if it exists.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------------------------------
    'または、Ｌ加工の基準座標を求める
    'ぷらす　角Ｒカット分
    '  ↓角度がかかっている場合
    '　なし
    '--------------------------------------------------------------------------------------------------------------------------
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        ' rot3dp receives Angle in kk(1) with ll set to 1, 0 before any gorot call, and bxy is
        ' zeroed. Every point below is passed through gorot after this setup.
        Dim ll(6) As Integer
        Dim kk(6) As Double
        ll(1) = 1
        ll(2) = 0
        kk(1) = Angle
        rot3dp(ll, kk)
        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0

        Dim dddX As Double
        Dim Xcal2 As Double
        Dim Ycal2 As Double

        Dim ddd1 As Double

        ' The center comes from the shared YokoX and TateX, not from the parameters.
        dddX = YokoX / 2
        ddd1 = TateX / 2
        ' Each offset is the given size reduced by CutA and clamped at 0. Example: YokoA 20, TateA
        ' 30, CornerA 5, CutA 3 give Xcal 7, Ycal2 12, Xcal2 2.
        Xcal2 = CornerA - CutA
        If Xcal2 < 0 Then Xcal2 = 0

        Ycal2 = TateA / 2 - CutA
        If Ycal2 < 0 Then Ycal2 = 0

        Dim dddY As Double
        Dim Xcal As Double
        dddY = YokoA / 2
        Xcal = dddY - CutA
        If Xcal < 0 Then Xcal = 0

        ' xy1, xy2 and xy5 are three corners of a rectangle of half sizes Xcal by Ycal2 around the
        ' center; the fourth corner is rounded.
        xy1(1) = dddX + Xcal
        xy1(2) = ddd1 + Ycal2
        gorot(xy1)

        xy2(1) = dddX - Xcal
        xy2(2) = ddd1 + Ycal2
        gorot(xy2)

        xy3(1) = dddX - Xcal
        ' xy3 and xy4 are the ends of a rounded corner of radius Xcal2, and cnt1 is that arc's
        ' center.
        xy3(2) = ddd1 - Ycal2 + Xcal2
        gorot(xy3)

        xy4(1) = dddX - Xcal + Xcal2
        xy4(2) = ddd1 - Ycal2
        gorot(xy4)

        xy5(1) = dddX + Xcal
        xy5(2) = ddd1 - Ycal2
        gorot(xy5)

        ' xy6 is the approach point outside the slot, offset by AprR from Yoko and Tate.
        xy6(1) = Yoko + AprR
        xy6(2) = Tate
        gorot(xy6)

        ' The results go into shared fields xy1 to xy6 and cnt1, while SikakuAra and SikakuSiage
        ' use their own local arrays.
        cnt1(1) = dddX - Xcal + Xcal2
        cnt1(2) = ddd1 - Ycal2 + Xcal2
        gorot(cnt1)

    End Sub


    '--------------------------------------------------------------------------------------------------------------------------
    '粗面加工のＮＣコードの書き込み
    'ピッチによる
    '  ↓角度がかかっている場合
    'ｘ2.2粗加工Ｒが、移動後の位置としてのＲになる為
    'Ｙoko,Tateの計算方法変更
    '--------------------------------------------------------------------------------------------------------------------------
    Private Sub SikakuAra(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal ino As Integer)
        ' Writes one contour at the current grid position for every depth level, through the open
        ' writer swr.
        Dim pith As Double
        Dim jj As Integer
        Dim ll(6) As Integer
        Dim kk(6) As Double
        Dim zz1(3), zz2(3), zz3(3), zz4(3), zz5(3), zz6(3), cnt1(3) As Double


        Try

            ll(1) = 1
            ll(2) = 0
            kk(1) = Angle
            ' The same rot3dp setup is used in every contour writer, so each point below is passed
            ' through gorot with the row's Angle.
            rot3dp(ll, kk)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0

            ' The first contour approaches from AprR outside Yoko. A later contour starts Cpich
            ' inward, which is the previous, smaller contour's edge, plus AprR.
            If ino = 1 Then
                zz1(1) = Yoko + AprR
                zz1(2) = Tate
            Else
                zz1(1) = Yoko - YokoA + Cpich + AprR
                zz1(2) = Tate

            End If
            gorot(zz1)

            ' The path is an L: along the side at Yoko - YokoA, around the corner arc, along Tate
            ' - TateA, then back to Yoko.
            zz2(1) = Yoko - YokoA
            zz2(2) = Tate
            gorot(zz2)

            zz3(1) = Yoko - YokoA
            ' Example with Yoko 20, Tate 30 and contour (18, 8, 2): zz2 (12, 30), zz3 (12, 14),
            ' zz4 (14, 12), zz5 (20, 12), center (14, 14).
            zz3(2) = Tate - TateA + CornerA
            gorot(zz3)

            zz4(1) = Yoko - YokoA + CornerA
            zz4(2) = Tate - TateA
            gorot(zz4)

            zz5(1) = Yoko
            zz5(2) = Tate - TateA
            gorot(zz5)

            ' The exit point mirrors the entry: later contours leave Cpich plus AprR beyond their
            ' own Tate - TateA edge.
            If ino = 1 Then
                zz6(1) = Yoko
                zz6(2) = Tate
            Else
                zz6(1) = Yoko
                zz6(2) = Tate - TateA + Cpich + AprR
            End If
            gorot(zz6)

            cnt1(1) = Yoko - YokoA + CornerA
            cnt1(2) = Tate - TateA + CornerA
            gorot(cnt1)

            ' Xv and Yv are added at output time, so the rotated points are relative to the grid
            ' position.
            swr.WriteLine("G00X" & Format(Xv + zz1(1), "0.000") & "Y" & Format(Yv + zz1(2), "0.000"))
            Dim Z1add As Double
            ' With positive ZFchange the tool rapids to ZFchange above Zv and then feeds down to
            ' Zv; otherwise it rapids straight to Zv.
            If ZFchange > 0 Then
                Z1add = Zv + ZFchange
            Else
                Z1add = Zv
            End If
            swr.WriteLine("G00Z" & Format(Z1add, "0.000"))

            If ZFchange > 0 Then
                swr.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ' Depth starts at one Pitch below Zv. If RoughH is smaller than Pitch, the loop body
            ' never runs and no cutting moves are written.
            pith = Pitch
            jj = 0
            ' Example: RoughH 5, Pitch 2 gives depths 2, 4, 5. The last step is clamped to RoughH,
            ' and reaching RoughH exactly pushes pith past it to end the loop.
            Do While pith <= RoughH
                If jj = 1 Then
                    ' For later levels of an inner contour with ReturnHeight 1, the tool retracts
                    ' to RapidZ, rapids to the start and drops to ZFchange above the level;
                    ' otherwise it feeds back to the start at the current depth.
                    If ReturnHeight = 1 And ino > 1 Then
                        swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        swr.WriteLine("G00X" & Format(Xv + zz1(1), "0.000") & "Y" & Format(Yv + zz1(2), "0.000"))
                        swr.WriteLine("G00Z" & Format(Zv - pith + ZFchange, "0.000"))
                    Else

                        swr.WriteLine("G01X" & Format(Xv + zz1(1), "0.000") & "Y" & Format(Yv + zz1(2), "0.000"))
                    End If

                End If
                swr.WriteLine("G01Z" & Format(Zv - pith, "0.000"))
                ' G41 turns on left cutter compensation with tool offset DNo on the first move of
                ' each level, and G40 cancels it on the last move.
                swr.WriteLine("G01G41X" & Format(Xv + zz2(1), "0.000") & "Y" & Format(Yv + zz2(2), "0.000") & "D" & Format(DNo, "0"))
                swr.WriteLine("G01X" & Format(Xv + zz3(1), "0.000") & "Y" & Format(Yv + zz3(2), "0.000"))
                swr.WriteLine("G03X" & Format(Xv + zz4(1), "0.000") & "Y" & Format(Yv + zz4(2), "0.000") & "I" & Format(cnt1(1) - zz3(1), "0.000") & "J" & Format(cnt1(2) - zz3(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + zz5(1), "0.000") & "Y" & Format(Yv + zz5(2), "0.000"))
                swr.WriteLine("G01G40X" & Format(Xv + zz6(1), "0.000") & "Y" & Format(Yv + zz6(2), "0.000"))

                If (RoughH - pith) > Pitch Then
                    pith = pith + Pitch
                ElseIf RoughH = pith Then
                    pith = pith + Pitch
                Else
                    pith = RoughH
                End If
                jj = 1
            Loop

            ' The tool retracts to RapidZ once all levels are done, before the next contour or
            ' position.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            ' Errors are shown and swallowed here, so btnExe_Click keeps writing the remaining
            ' contours.
            MsgBox(ex.Message)
        End Try
    End Sub
    '--------------------------------------------------------------------------------------------------------------------------
    '上面加工のＮＣコードの書き込み
    '  ↓角度がかかっている場合
    'ｘ2.2粗加工Ｒが、移動後の位置としてのＲになる為
    'Ｙoko,Tateの計算方法変更
    '--------------------------------------------------------------------------------------------------------------------------
    Private Sub SikakuSiage(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, _
                            ByVal KaisuA As Integer, ByVal Zflag As Integer)
        ' Writes one finish contour at depth FinishH through swf, repeating it KaisuA times.
        Dim i As Integer
        Dim ll(6) As Integer
        Dim kk(6) As Double
        Dim zz1(3), zz2(3), zz3(3), zz4(3), zz5(3), zz6(3), cnt1(3) As Double
        Dim Zap As Double
        Dim Z2add As Double
        Try
            ll(1) = 1
            ll(2) = 0
            kk(1) = Angle
            rot3dp(ll, kk)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0

            ' Only a lone or first contour (Zflag 0 or 1) uses the outside approach point; for 2
            ' and 3, zz1 is computed but not written.
            If Zflag < 2 Then
                zz1(1) = Yoko + AprR
                zz1(2) = Tate
            Else
                zz1(1) = Yoko
                zz1(2) = Tate
            End If
            gorot(zz1)

            zz2(1) = Yoko - YokoA
            zz2(2) = Tate
            gorot(zz2)

            zz3(1) = Yoko - YokoA
            zz3(2) = Tate - TateA + CornerA
            gorot(zz3)

            zz4(1) = Yoko - YokoA + CornerA
            zz4(2) = Tate - TateA
            gorot(zz4)

            zz5(1) = Yoko
            zz5(2) = Tate - TateA
            gorot(zz5)

            zz6(1) = Yoko
            zz6(2) = Tate
            gorot(zz6)

            cnt1(1) = Yoko - YokoA + CornerA
            cnt1(2) = Tate - TateA + CornerA
            gorot(cnt1)

            ' Every finish contour cuts at the single depth Zv - FinishH.
            Zap = Zv - FinishH
            ' Middle and last contours skip the approach and descent and continue at the depth
            ' left by the previous contour.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv + zz1(1), "0.000") & "Y" & Format(Yv + zz1(2), "0.000"))
                If ZFchange > 0 Then
                    Z2add = Zv + ZFchange
                Else
                    Z2add = Zv
                End If
                swf.WriteLine("G00Z" & Format(Z2add, "0.000"))
                swf.WriteLine("G01Z" & Format(Zap, "0.000"))
            End If

            ' The contour is traced KaisuA times with compensation toggled each time, so repeated
            ' passes follow the same path.
            For i = 1 To KaisuA
                swf.WriteLine("G01G41X" & Format(Xv + zz2(1), "0.000") & "Y" & Format(Yv + zz2(2), "0.000") & "D" & Format(DNo2, "0"))
                swf.WriteLine("G01X" & Format(Xv + zz3(1), "0.000") & "Y" & Format(Yv + zz3(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + zz4(1), "0.000") & "Y" & Format(Yv + zz4(2), "0.000") & "I" & Format(cnt1(1) - zz3(1), "0.000") & "J" & Format(cnt1(2) - zz3(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + zz5(1), "0.000") & "Y" & Format(Yv + zz5(2), "0.000"))
                swf.WriteLine("G01G40X" & Format(Xv + zz6(1), "0.000") & "Y" & Format(Yv + zz6(2), "0.000"))
            Next

            ' Only a lone or last contour retracts, so nested contours run one after another
            ' without lifting.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If


        Catch ex As Exception
            ' As in SikakuAra, the error is shown and the caller continues.
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
