' Turns the rows of DataGridView1 into three CNC keyway programs, one each for roughing, finishing
' and confirmation, each written to its own file. The click handler validates the input and writes
' each program's header. It then loops over the rows, storing each row's X, Y, Z and angle in
' shared fields before calling a per-row routine chosen by SLeft. Those routines read the shared
' fields and write moves straight to the shared writers swr, swf and swc, so the writer must be
' open and the row fields set before each call. Outline points are built in a local frame and
' rotated through gorot.
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any exception is reported in a message box, and the Finally block closes whichever of the
    ''' three writers is set, so a failure partway still releases the files.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Try
            Dim j, k, ir As Integer
            Dim CornerA, TateA, YokoA As Double

            ' Both flags are reset at the start of every run so values from an earlier click do
            ' not carry over.
            SimaKakou = 0
            TeimenSiage = 0
            '///// データチェック
            If analysis(1) = False Then
                ' On False, no file is opened or written.
                Exit Sub
            End If
            '///// 同名ファイルが存在する場合は上書きの問い合わせ
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                ' One prompt covers all three outputs: if any one file exists, OK overwrites all
                ' of them and Cancel aborts before any writer is opened. The test parses as (Show
                ' = Cancel) = True.
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel = True Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel = True Then Exit Sub
                End If
            End If
            '***********  荒取り加工データ作成  ***************
            swr = New System.IO.StreamWriter(FilePath)
            ' The per-row routines write through this same swr field, so it stays open until the
            ' row loop ends.
            swr.WriteLine("%")
            swr.WriteLine("(KEYWAY ROUGHING -OFFSET)")
            ' The header records which start strategy (SLeft) and which Z entry style (Herical)
            ' the per-row routine will use; the same flags choose the routine.
            If SLeft = 1 Then
                If Herical = 1 Then
                    swr.WriteLine("(HERICAL CUT - START LEFT EDGE)")
                Else
                    swr.WriteLine("(CONSTANT INTERVAL CUT - START LEFT EDGE)")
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
            swr.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") + ")")
            swr.WriteLine("(DEPTH " + Format(RoughH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")
            ' With G92, the current position is declared as X0 Y0 at the rapid height; otherwise
            ' the tool is moved there in absolute mode.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            swr.WriteLine("S" + Format(Speed, "0"))
            swr.WriteLine("F" + Format(Feed, "0"))
            swr.WriteLine("M03")
            '///// Keyway Drilling
            For ir = 0 To Num - 1
                Xv = DataGridView1.Rows(ir).Cells(0).Value
                Yv = DataGridView1.Rows(ir).Cells(1).Value
                Zv = DataGridView1.Rows(ir).Cells(2).Value
                Av = DataGridView1.Rows(ir).Cells(3).Value
                swr.WriteLine("(----  NO " + Format(ir + 1, "0") + "  ----)")
                swr.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                '///// Keyway Rough
                TateA = Tate
                YokoA = Yoko
                CornerA = CornerR
                ' NagaAra1 primes the rotation from Angle, so Angle is set before the call.
                Angle = Av
                If SLeft = 1 Then
                    ' SimaFlag arrives as Agaru, which in NagaAra1 decides whether the tool lifts
                    ' to Zv before the exit arc.
                    NagaAra2(TateA, YokoA, CornerA, SimaFlag)
                Else
                    NagaAra1(TateA, YokoA, CornerA, SimaFlag)
                End If
            Next ir
            '----- fin
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            '***********  シアゲ加工データ作成  ***************
            swf = New System.IO.StreamWriter(FilePath2)
            ' The finishing program mirrors the roughing one but uses the second tool, D number,
            ' speed and feed and reports FinishH as depth. If NagaAra1 ran, the AprR in this
            ' header is the value it assigned, which can differ from the roughing header's.
            swf.WriteLine("%")
            swf.WriteLine("(KEYWAY FINISH -OFFSET)")
            If SLeft = 1 Then
                If Herical = 1 Then
                    swf.WriteLine("(HERICAL CUT - START LEFT EDGE)")
                Else
                    swf.WriteLine("(CONSTANT INTERVAL CUT - START LEFT EDGE)")
                End If
            Else
                If Herical = 1 Then
                    swf.WriteLine("(HERICAL CUT - START CENTER)")
                Else
                    swf.WriteLine("(CONSTANT INTERVAL CUT - START CENTER)")
                End If
            End If
            swf.WriteLine("(------------------------------------------)")

            swf.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  D" + Format(DNo2, "0") + ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            swf.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") + ")")
            swf.WriteLine("(DEPTH " + Format(FinishH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")
            '-----
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" + Format(Speed2, "0"))
            swf.WriteLine("F" + Format(Feed2, "0"))
            swf.WriteLine("M03")
            '///// Keyway Drilling
            For ir = 0 To Num - 1
                Xv = DataGridView1.Rows(ir).Cells(0).Value
                Yv = DataGridView1.Rows(ir).Cells(1).Value
                Zv = DataGridView1.Rows(ir).Cells(2).Value
                Av = DataGridView1.Rows(ir).Cells(3).Value
                swf.WriteLine("(----  NO " + Format(ir + 1, "0") + "  ----)")
                swf.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                Angle = Av
                '///// 仕上げ
                TateA = Tate
                YokoA = Yoko
                CornerA = CornerR
                ' j starts at Kaisu and k at zero for every row, so no count left by one row
                ' reaches the next.
                j = Kaisu
                k = 0
                If SLeft = 1 Then
                    NagaSiage2(TateA, YokoA, CornerA, j, k)
                Else
                    NagaSiage1(TateA, YokoA, CornerA, j, k)
                End If
            Next ir
            '----- fin
            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            '***********  確認データ作成  ***************
            swc = New System.IO.StreamWriter(FilePath3)
            ' The confirmation program reuses the roughing tool, D number, speed and feed and
            ' prints no depth.
            swc.WriteLine("%")
            swc.WriteLine("(KEYWAY CONFIRMATION -OFFSET)")
            If SLeft = 1 Then
                If Herical = 1 Then
                    swc.WriteLine("(HERICAL CUT - START LEFT EDGE)")
                Else
                    swc.WriteLine("(CONSTANT INTERVAL CUT - START LEFT EDGE)")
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
            swc.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") + ")")
            swc.WriteLine("(APPROACH " + Format(AprR, "0.000") + " R)")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" + Format(Speed, "0"))
            swc.WriteLine("F" + Format(Feed, "0"))
            swc.WriteLine("M03")
            '///// Keyway Check
            For ir = 0 To Num - 1
                Xv = DataGridView1.Rows(ir).Cells(0).Value
                Yv = DataGridView1.Rows(ir).Cells(1).Value
                Zv = DataGridView1.Rows(ir).Cells(2).Value
                Av = DataGridView1.Rows(ir).Cells(3).Value
                swc.WriteLine("(----  NO " + Format(ir + 1, "0") + "  ----)")
                swc.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                Angle = Av
                '///// Keyway Check
                TateA = Tate
                YokoA = Yoko
                CornerA = CornerR
                If SLeft = 1 Then
                    NagaCheck2(TateA, YokoA, CornerA)
                Else
                    NagaCheck1(TateA, YokoA, CornerA)
                End If
            Next ir
            '----- fin
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()
            ' Reached only if all three programs were written and closed without an exception.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            ' The export stops where the error occurred; files opened so far keep what was written
            ' before it.
            MsgBox(ex.Message)
        Finally
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
        End Try
    End Sub

    '**************
    '***** 隅の局所座標系を求める
    '*****  IN :  TateA, YokoA:長方形縦、横の寸法
    '*****      CornerA:角の大きさ、CutA:工具の半径+荒取り代
    '*****  OUT :  回転後の座標 (xy1-xy11, cnt1-cnt4)
    '**************
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        Dim RootTwo As Double
        Dim X0 As Double
        Dim Y0 As Double
        Dim R1 As Double
        Dim AprR1 As Double
        Dim ir(6) As Integer
        Dim jr(6) As Double
        Dim aa As Double
        Dim p0 As Pnt
        Dim p1 As Pnt
        Dim r3 As Double

        ' In the local frame, the first coordinate runs across the width (Y0) and the second along
        ' the length (X0), both reduced by CutA. Each point is rotated by gorot and stored in the
        ' shared xy and cnt arrays.
        RootTwo = 1.41421356
        ' R1 is the corner radius left for the offset path. AprR1 is the approach radius minus
        ' CutA, or zero when AprR does not exceed CutA, which collapses xy1, xy2 and cnt1 onto one
        ' point.
        R1 = CornerA - CutA
        If AprR <= CutA Then
            AprR1 = 0
        Else
            AprR1 = AprR - CutA
        End If
        '
        ir(1) = 1 : ir(2) = 0
        ' rot3dp is primed with ir(1)=1, ir(2)=0 and jr(1)=Angle, and bxy is zeroed, before any
        ' gorot call below.
        jr(1) = Angle
        rot3dp(ir, jr)
        bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

        X0 = TateA / 2 - CutA
        Y0 = YokoA / 2 - CutA
        ' aa is AprR1·cos45°, so xy1 is the 45° point on the approach circle centred at cnt1 = (0,
        ' X0-AprR1), and xy2 is its top on the long edge. Example: AprR1 1 and X0 2 give aa ≈
        ' 0.707 and xy1 ≈ (0.707, 1.707).
        aa = AprR1 / RootTwo
        xy1(1) = aa
        xy1(2) = X0 - AprR1 + aa
        gorot(xy1)
        ' xy2, xy3
        xy2(1) = 0
        xy2(2) = X0
        gorot(xy2)
        ' xy3 and xy10 are where the top edge meets the end arcs at ±(Y0-R1); xy6 and xy7 are the
        ' matching bottom-edge points.
        xy3(1) = R1 - Y0
        xy3(2) = X0
        gorot(xy3)
        '---- xy6, xy7
        xy6(1) = R1 - Y0
        xy6(2) = -X0
        gorot(xy6)
        xy7(1) = Y0 - R1
        xy7(2) = -X0
        gorot(xy7)
        ' xy10, xy11
        xy10(1) = Y0 - R1
        xy10(2) = X0
        gorot(xy10)
        ' xy11 mirrors xy1 across the second axis and marks the far end of the approach arc.
        xy11(1) = -aa
        xy11(2) = X0 - AprR1 + aa
        gorot(xy11)
        'cnt1, cnt2, cnt4
        cnt1(1) = 0
        cnt1(2) = X0 - AprR1
        gorot(cnt1)
        cnt2(1) = R1 - Y0
        cnt2(2) = 0
        gorot(cnt2)
        cnt4(1) = Y0 - R1
        cnt4(2) = 0
        gorot(cnt4)

        ' Only a real approach arc is checked, using unrotated values, and isxx is incremented for
        ' each failing case. The first case is when the arc's 45° point lies below -X0, which ends
        ' the check. The second is when that point lies beyond Y0-R1 and farther than R1 from that
        ' arc centre. Example: TateA 10, YokoA 30, CornerA 5, CutA 3 and AprR 4 give X0 2, Y0 12,
        ' R1 2 and aa 0.707. Then 1.707 is not below -2 and 0.707 is not beyond 10, so isxx is
        ' unchanged.
        If AprR1 > 0 Then
            If X0 - AprR1 + aa < -X0 Then
                isxx = isxx + 1
                Exit Sub
            End If
            p0 = New Pnt(aa, X0 - AprR1 + aa)
            p1 = New Pnt(Y0 - R1, 0)
            r3 = p0.Leng(p1)
            ' 斜めカットー
            If aa > Y0 - R1 And r3 > R1 Then
                isxx = isxx + 1
            End If
        End If

        Exit Sub
    End Sub

    '**************
    '***** 長方形ポケットの内側の荒取り加工
    '*****  IN :  TateA, YokoA:長方形の縦、横の寸法
    '*****      CornerA:角の大きさ
    '*****  OUT :  生成されたデータの一部
    '**************
    Private Sub NagaAra1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal Agaru As Integer)

        ' Roughs one keyway from its centre: it enters on an approach arc under G41, laps the
        ' outline once per depth, leaves by a mirrored arc and cancels with G40. These local cnt
        ' arrays hide the same-named ones Kakudo fills.
        Dim RootTwo As Double
        Dim R1 As Double
        Dim ir(6) As Integer
        Dim jr(6) As Double
        Dim Xa, Ya, Za, ZCut As Double
        Dim dby(3) As Double
        Dim dbx(3) As Double
        Dim dbxx(3) As Double
        Dim gg(3) As Double
        Dim ggg(3) As Double
        Dim cnt1(3) As Double
        Dim cnt2(3) As Double
        Dim cnt3(3) As Double
        Dim cnt4(3) As Double
        Dim dby1(3) As Double
        Dim dby2(3) As Double
        Dim dby3(3) As Double
        Dim dby4(3) As Double
        Dim cnt5(3) As Double
        Dim cnt6(3) As Double
        Dim cnt7(3) As Double
        '
        Try
            'アプローチR
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If
            ir(1) = 1 : ir(2) = 0
            jr(1) = Angle
            rot3dp(ir, jr)
            'bxy
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0
            'Counter
            Ya = TateA / 2
            ' Ya is half the length and Xa half the width, uncompensated, because G41 applies the
            ' cutter offset. cnt1 is the 45° entry point on the circle centred at dby1 = (0,
            ' Ya-AprR), cnt2 is its top, and cnt7 mirrors cnt1 for the exit.
            Xa = YokoA / 2
            RootTwo = 1.41421356
            R1 = AprR / RootTwo
            cnt1(1) = R1
            cnt1(2) = Ya - AprR + R1
            gorot(cnt1)
            cnt2(1) = 0
            cnt2(2) = Ya
            gorot(cnt2)
            cnt3(1) = CornerA - Xa
            cnt3(2) = Ya
            gorot(cnt3)
            cnt4(1) = CornerA - Xa
            cnt4(2) = -Ya
            gorot(cnt4)
            cnt5(1) = Xa - CornerA
            cnt5(2) = -Ya
            gorot(cnt5)
            cnt6(1) = Xa - CornerA
            cnt6(2) = Ya
            gorot(cnt6)
            cnt7(1) = -R1
            cnt7(2) = Ya - AprR + R1
            gorot(cnt7)
            dby1(1) = 0
            dby1(2) = Ya - AprR
            gorot(dby1)
            dby2(1) = CornerA - Xa
            dby2(2) = 0
            gorot(dby2)
            dby3(1) = Xa - CornerA
            dby3(2) = 0
            gorot(dby3)

            'Positioning
            swr.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            '***** Z Moves
            '***** Rapid Move Z Height to Z+ZF
            If ZFchange > 0 Then
                ' With ZFchange > 0, the rapid stops ZFchange above Zv, and the last stretch to Zv
                ' is a G01 move below.
                Za = Zv + ZFchange
            Else
                Za = Zv
            End If
            ' In G01Mode, the descent uses ZFeed and the next line restores F to Feed for every
            ' later move.
            If G01Mode = 1 Then
                swr.WriteLine("G01Z" + Format(Za, "0.000") + "F" + Format(ZFeed, "0"))
                swr.WriteLine("F" + Format(Feed, "0"))
            Else
                swr.WriteLine("G00Z" + Format(Za, "0.000"))
            End If
            '***** Z level ZF point Change feedrate to Z-Feed
            If ZFchange > 0 Then
                swr.WriteLine("G01Z" + Format(Zv, "0.000"))
            End If
            '*****
            ZCut = Pitch
            ' ZCut is the depth below Zv and starts one Pitch down. It grows by Pitch while more
            ' than a Pitch remains, drops to RoughH for a shorter last step, and adds Pitch once
            ' it equals RoughH to end the loop. Example: RoughH 5 and Pitch 2 cut at 2, 4 and 5.
            ' If Pitch exceeds RoughH, no pass runs.
            If Herical = 1 Then
                '***** Approach Circle (center)
                swr.WriteLine("G01G41X" + Format(Xv + cnt1(1), "0.000") + "Y" + Format(Yv + cnt1(2), "0.000") + "D" + Format(DNo, "0"))
                swr.WriteLine("G03X" + Format(Xv + cnt2(1), "0.000") + "Y" + Format(Yv + cnt2(2), "0.000") + "I" + Format(dby1(1) - cnt1(1), "0.000") + "J" + Format(dby1(2) - cnt1(2), "0.000"))
                While ZCut <= RoughH
                    swr.WriteLine("(--- Z " + Format(Zv - ZCut, "0.000") + " ---)")
                    swr.WriteLine("G01X" + Format(Xv + cnt3(1), "0.000") + "Y" + Format(Yv + cnt3(2), "0.000") + "Z" + Format(Zv - ZCut, "0.000"))
                    swr.WriteLine("G03X" + Format(Xv + cnt4(1), "0.000") + "Y" + Format(Yv + cnt4(2), "0.000") + "I" + Format(dby2(1) - cnt3(1), "0.000") + "J" + Format(dby2(2) - cnt3(2), "0.000"))
                    swr.WriteLine("G01X" + Format(Xv + cnt5(1), "0.000") + "Y" + Format(Yv + cnt5(2), "0.000"))
                    swr.WriteLine("G03X" + Format(Xv + cnt6(1), "0.000") + "Y" + Format(Yv + cnt6(2), "0.000") + "I" + Format(dby3(1) - cnt5(1), "0.000") + "J" + Format(dby3(2) - cnt5(2), "0.000"))
                    swr.WriteLine("G01X" + Format(Xv + cnt2(1), "0.000") + "Y" + Format(Yv + cnt2(2), "0.000"))
                    If RoughH - ZCut > Pitch Then
                        ZCut = ZCut + Pitch
                    ElseIf RoughH = ZCut Then
                        ZCut = ZCut + Pitch
                    Else
                        ZCut = RoughH
                    End If
                End While
                'Same value
                swr.WriteLine("G01X" + Format(Xv + cnt3(1), "0.000") + "Y" + Format(Yv + cnt3(2), "0.000"))
                ' This closing lap at the final depth, started by the Z-less G01 just above,
                ' flattens the slope the last ramp left.
                swr.WriteLine("G03X" + Format(Xv + cnt4(1), "0.000") + "Y" + Format(Yv + cnt4(2), "0.000") + "I" + Format(dby2(1) - cnt3(1), "0.000") + "J" + Format(dby2(2) - cnt3(2), "0.000"))
                swr.WriteLine("G01X" + Format(Xv + cnt5(1), "0.000") + "Y" + Format(Yv + cnt5(2), "0.000"))
                swr.WriteLine("G03X" + Format(Xv + cnt6(1), "0.000") + "Y" + Format(Yv + cnt6(2), "0.000") + "I" + Format(dby3(1) - cnt5(1), "0.000") + "J" + Format(dby3(2) - cnt5(2), "0.000"))
                swr.WriteLine("G01X" + Format(Xv + cnt2(1), "0.000") + "Y" + Format(Yv + cnt2(2), "0.000"))

                'Retract
                If Agaru = 1 Then
                    ' With Agaru = 1, the tool lifts to Zv before the exit arc and G40.
                    swr.WriteLine("G01Z" + Format(Zv, "0.000"))
                End If
                '
                swr.WriteLine("G03X" + Format(Xv + cnt7(1), "0.000") + "Y" + Format(Yv + cnt7(2), "0.000") + "I" + Format(dby1(1) - cnt2(1), "0.000") + "J" + Format(dby1(2) - cnt2(2), "0.000"))
                swr.WriteLine("G01G40X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
                'End Approach Circle

            Else
                ' Constant-interval mode plunges at the centre to each depth, then runs a full
                ' entry, lap and exit with G41/G40 per level.
                While ZCut <= RoughH
                    swr.WriteLine("G01Z" + Format(Zv - ZCut, "0.000"))
                    swr.WriteLine("G01G41X" + Format(Xv + cnt1(1), "0.000") + "Y" + Format(Yv + cnt1(2), "0.000") + "D" + Format(DNo, "0"))
                    swr.WriteLine("G03X" + Format(Xv + cnt2(1), "0.000") + "Y" + Format(Yv + cnt2(2), "0.000") + "I" + Format(dby1(1) - cnt1(1), "0.000") + "J" + Format(dby1(2) - cnt1(2), "0.000"))
                    swr.WriteLine("G01X" + Format(Xv + cnt3(1), "0.000") + "Y" + Format(Yv + cnt3(2), "0.000"))
                    swr.WriteLine("G03X" + Format(Xv + cnt4(1), "0.000") + "Y" + Format(Yv + cnt4(2), "0.000") + "I" + Format(dby2(1) - cnt3(1), "0.000") + "J" + Format(dby2(2) - cnt3(2), "0.000"))
                    swr.WriteLine("G01X" + Format(Xv + cnt5(1), "0.000") + "Y" + Format(Yv + cnt5(2), "0.000"))
                    swr.WriteLine("G03X" + Format(Xv + cnt6(1), "0.000") + "Y" + Format(Yv + cnt6(2), "0.000") + "I" + Format(dby3(1) - cnt5(1), "0.000") + "J" + Format(dby3(2) - cnt5(2), "0.000"))
                    swr.WriteLine("G01X" + Format(Xv + cnt2(1), "0.000") + "Y" + Format(Yv + cnt2(2), "0.000"))
                    swr.WriteLine("G03X" + Format(Xv + cnt7(1), "0.000") + "Y" + Format(Yv + cnt7(2), "0.000") + "I" + Format(dby1(1) - cnt2(1), "0.000") + "J" + Format(dby1(2) - cnt2(2), "0.000"))
                    swr.WriteLine("G01G40X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
                    If RoughH - ZCut > Pitch Then
                        ZCut = ZCut + Pitch
                    ElseIf RoughH = ZCut Then
                        ZCut = ZCut + Pitch
                    Else
                        ZCut = RoughH
                    End If
                End While
            End If
            'Rapid move Z height
            swr.WriteLine("G00Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the caller's row loop continues with swr
            ' still open.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
