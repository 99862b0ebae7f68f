' Turns the rectangles listed in the grid into three NC programs, written in sequence: roughing to
' FilePath, finishing to FilePath2 and a confirmation pass to FilePath3. Each program gets the
' same header and footer, and in between one block per grid row. Each row is copied into the
' form's shared fields (Angle, Yoko, Tate, CornerR, RoughH, FinishH, AprR), which the SikakuAra,
' SikakuSiage and SikakuCheck routines then read while writing moves through the open writer. A
' pocket that is large enough is cut as a series of nested rectangles; any other pocket is cut as
' one rectangle. Any exception closes whichever writers exist and shows the message.
Option Strict Off
Option Explicit On

Imports System.IO
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole generation in one click: validate, confirm overwrite, then write the rough,
    ''' finish and check files in that fixed order, since each later file reopens its own writer
    ''' only after the previous one is closed.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim dx As Double
        Dim dy As Double
        Dim DT As Double
        Dim StepNo As Double
        Dim xxx As Double
        Dim yyy As Double
        Dim rrr As Double
        ' These arrays start with room for 20 entries and are resized to K for each stepped
        ' pocket.
        Dim S5() As Double = New Double(20) {}
        Dim S6() As Double = New Double(20) {}
        Dim S7() As Double = New Double(20) {}

        Dim Kv As Integer
        Dim Sv As Integer

        Try
            ' Both island flags are cleared before analysis(1) runs. The stepped branches further
            ' down test their values as they stand after this point, so a flag left over from an
            ' earlier click cannot leak into this run.
            SimaKakou = 0
            TeimenSiage = 0

            ' When analysis(1) returns False, the handler stops before any file is touched.
            If Not analysis(1) Then Exit Sub

            ' One prompt covers all three outputs. Cancel leaves every file as it was, while OK
            ' lets all three be overwritten even if only one of them existed.
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If

            ' The roughing writer is kept in a field rather than a local, so the SikakuAra
            ' routines and the Catch block can reach it.
            swr = New StreamWriter(FilePath)

            swr.WriteLine("%")
            swr.WriteLine("(RECTANGLE HOLE2 ROUGHING -OFFSET)")
            ' SLeft selects the start-position wording and Herical selects the cut-style wording.
            ' The same four-way header is repeated in all three files, and SLeft also decides
            ' which routine family cuts each rectangle below.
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

            ' Only the roughing file describes the intermittent depth mode: the depth per step,
            ' where Z lifts to (a fixed Zup value or the rapid height) and the dwell entries.
            If DeepMode = 1 Then

                Dim uuu, vvv As String

                If ZUpFlag = 1 Then
                    uuu = Format(Zup, "0.00") + " UP"
                Else
                    uuu = "RAPID MOVE Z HEIGHT"
                End If

                vvv = ""

                ' The dwell text joins DwellStr(1) through DwellStr(ListCount), each with a
                ' leading space; with dwell off the comment reads " NONE".
                If DwellFlag = 1 Then
                    For J = 1 To ListCount
                        vvv = vvv + " " + DwellStr(J)
                    Next J
                Else
                    vvv = " NONE"
                End If

                swr.WriteLine("(CUT DEEP INTERMITTENT MODE)")
                swr.WriteLine("(DEPTH AT 1 TIME: " + Format(DepthPich, "0.00") + "  Z UP POINT: " + uuu + "  INSERT:" _
                              + vvv + " )")

            End If


            ' With G92 the current tool position is declared as X0 Y0 Z at the rapid height, so
            ' the block must start with the tool already there. Without G92 the program moves in
            ' absolute coordinates to the rapid height and then to X0 Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are rounded to whole numbers, and the spindle is then started
            ' clockwise with M03 before any pocket is cut.
            swr.WriteLine("S" + Format(Speed, "0"))
            swr.WriteLine("F" + Format(Feed, "0"))

            swr.WriteLine("M03")

            ' Rows 0 to Num-1 of the grid are processed in order, and each produces one commented
            ' block in the output.
            For I = 0 To Num - 1

                SimaFlag = 0
                ' With Option Strict Off, each cell's Object value converts implicitly to the type
                ' of the field it is assigned to. A value that cannot convert throws, and the
                ' Catch block at the end reports it.
                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Wv = DataGridView1.Item(4, I).Value
                Hv = DataGridView1.Item(5, I).Value
                Rv = DataGridView1.Item(6, I).Value
                Ev = DataGridView1.Item(7, I).Value
                Fv = DataGridView1.Item(8, I).Value

                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv
                ' The approach radius is the corner radius reduced by MinusRr. It is printed in
                ' the comment here and is available through the shared field to the routines that
                ' follow.
                AprR = CornerR - MinusRr

                swr.WriteLine("(----  NO " + Format(I + 1, "0") + "  ----)")

                swr.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") _
                    + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                swr.WriteLine("(WIDTH " + Format(Wv, "0.000") + "  LENGTH " + Format(Hv, "0.000") _
                    + "  CORNER " + Format(Rv, "0.000") + "R  DEPTH " + Format(Ev, "0.000") _
                    + "  APPROACH " + Format(AprR, "0.000") + "R)")

                ' A pocket counts as having room for an island pass only when both sides exceed
                ' twice the cutter diameter plus 1. For example, with CutterD 10 the sides must
                ' exceed 21, so a 60 by 100 pocket qualifies and a 20 by 100 pocket does not.
                If Hv > (CutterD * 2 + 1) And Wv > (CutterD * 2 + 1) Then SimaFlag = 1

                ' The stepped branch splits the pocket into nested rectangles, from a strip of
                ' width SimaHaba out to the full size. It runs only when the size test above
                ' passed and SimaKakou is 1.
                If SimaFlag = 1 And SimaKakou = 1 Then
                    ' dy is half of the narrower side, that is, the distance from the centre line
                    ' to the nearest wall.
                    If Yoko >= Tate Then
                        dy = Tate / 2
                    Else
                        dy = Yoko / 2
                    End If

                    ' dx is the band left to clear between the island strip and the wall. For
                    ' example, Yoko 60, Tate 100 and SimaHaba 10 give dy 30 and dx 25.
                    dx = dy - (SimaHaba / 2)
                    ' K is the number of whole StdHaba steps that fit in dx. With dx 25 and
                    ' StdHaba 8, Fix gives 3, and DT = 25/3 is about 8.333.
                    K = CInt(Fix(dx / StdHaba))
                    ' Forcing at least one step keeps the division below from being by zero when
                    ' dx is smaller than StdHaba.
                    If K = 0 Then K = 1
                    DT = dx / K
                    ' If the even step would exceed MaxHaba, one extra step is added. For example,
                    ' dx 25, StdHaba 12 and MaxHaba 10 give K 2 and DT 12.5, which is then raised
                    ' to K 3 with DT about 8.333.
                    If DT > MaxHaba Then
                        K = K + 1
                        DT = dx / K
                    End If
                    ' One more slot is added for the full-size rectangle, so in the example the
                    ' arrays hold entries 1 to 4 and index 0 is unused.
                    K = K + 1
                    ReDim S5(K), S6(K), S7(K)

                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    ' The sizes are built from the outside in, with each middle slot shrinking
                    ' both sides by 2*DT. Continuing the example with 100 by 60: slot 4 is 100 by
                    ' 60, slot 3 is 83.333 by 43.333 and slot 2 is 66.667 by 26.667.
                    For J = K To 1 Step -1
                        ' In the innermost slot, the narrower side becomes exactly SimaHaba and
                        ' the longer side shrinks once more. In the example that gives length 50
                        ' and width 10.
                        If J = 1 Then
                            If Tate > Yoko Then
                                S5(J) = yyy - DT * 2
                                S6(J) = SimaHaba
                            Else
                                S5(J) = SimaHaba
                                S6(J) = xxx - DT * 2
                            End If

                            ' The island strip's corner is capped so that it fits the strip, using
                            ' half the width minus 1 when that still leaves at least CutR. For
                            ' example, with rrr 12, SimaHaba 10 and CutR 5, 10 < 24 and 5 < 6, so
                            ' the corner becomes 5.
                            If SimaHaba < (rrr * 2) Then
                                If SimaHaba / 2 >= CutR + 1 Then
                                    S7(J) = SimaHaba / 2 - 1
                                Else
                                    S7(J) = SimaHaba / 2
                                End If
                            Else
                                S7(J) = rrr
                            End If
                        ElseIf J = K Then
                            ' The outermost slot keeps the pocket's own size and corner radius.
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        Else
                            ' Each ring inward loses DT on every side, and its corner radius is
                            ' tried one DT smaller as well.
                            yyy = yyy - DT * 2
                            xxx = xxx - DT * 2
                            StepNo = rrr - DT
                            ' If the reduced radius would fall below CutR, the previous radius is
                            ' kept, unless the narrower side can no longer hold two of them. In
                            ' that case the radius becomes half that side, minus 1 when possible.
                            ' For example, rrr 12 and DT 8.333 give 3.667, below CutR 5, and since
                            ' 43.333 is not under 24 the radius stays 12.
                            If StepNo >= CutR Then
                                rrr = StepNo
                            Else
                                If yyy > xxx Then
                                    If xxx < rrr * 2 Then
                                        If xxx / 2 >= (CutR + 1) Then
                                            rrr = xxx / 2 - 1
                                        Else
                                            rrr = xxx / 2
                                        End If
                                    End If
                                Else
                                    If yyy < rrr * 2 Then
                                        If yyy / 2 >= (CutR + 1) Then
                                            rrr = yyy / 2 - 1
                                        Else
                                            rrr = yyy / 2
                                        End If
                                    End If
                                End If
                            End If
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        End If
                    Next J


                    ' The rectangles are emitted from slot 1 outward, so the island strip is cut
                    ' first and the full-size outline last. Each one gets its own commented block.
                    For J = 1 To K
                        yyy = S5(J)
                        xxx = S6(J)
                        rrr = S7(J)
                        swr.WriteLine("(------------------------------------------)")
                        swr.WriteLine("(WIDTH " + Format(xxx, "0.000") + "  LENGTH " + Format(yyy, "0.000") _
                         + "  CORNER " + Format(rrr, "0.000") + " R)")

                        If SLeft = 1 Then
                            ' Stepped roughing passes 0 as the fourth argument for every ring,
                            ' whereas the single-rectangle case below passes SimaFlag.
                            SikakuAra2(yyy, xxx, rrr, 0)
                        Else
                            SikakuAra1(yyy, xxx, rrr, 0)
                        End If
                    Next J
                Else
                    ' Pockets that are too small, or any pocket when SimaKakou is not 1, are cut
                    ' as one rectangle at full size.
                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    If SLeft = 1 Then
                        SikakuAra2(yyy, xxx, rrr, SimaFlag)
                    Else
                        SikakuAra1(yyy, xxx, rrr, SimaFlag)
                    End If
                End If
            Next I


            ' Each program ends with a rapid move back to X0 Y0, spindle stop M05, program end M02
            ' and the closing percent sign.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")

            swr.Close()  'ファイルをクローズ

            ' The finishing file repeats the same per-row walk. It uses the second tool's
            ' diameter, number, speed and feed, and leaves out the intermittent-depth comment.
            swf = New StreamWriter(FilePath2)

            swf.WriteLine("%")
            swf.WriteLine("(RECTANGLE HOLE2 FINISH -OFFSET)")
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
            swf.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  D" + Format(DNo2, "0") + ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")

            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" + Format(Speed2, "0"))
            swf.WriteLine("F" + Format(Feed2, "0"))

            swf.WriteLine("M03")

            For I = 0 To Num - 1

                SimaFlag = 0
                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Wv = DataGridView1.Item(4, I).Value
                Hv = DataGridView1.Item(5, I).Value
                Rv = DataGridView1.Item(6, I).Value
                Ev = DataGridView1.Item(7, I).Value
                Fv = DataGridView1.Item(8, I).Value

                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv
                AprR = CornerR - MinusRr

                swf.WriteLine("(----  NO " + Format(I + 1, "0") + "  ----)")
                swf.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") _
                    + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                swf.WriteLine("(WIDTH " + Format(Yoko, "0.000") + "  LENGTH " + Format(Tate, "0.000") _
                    + "  CORNER " + Format(CornerR, "0.000") + " R)")
                swf.WriteLine("(DEPTH " + Format(FinishH, "0.000") + "  APPROACH " + Format(AprR, "0.000") + " R)")

                ' The size test here uses CutterD2, and the stepped branch depends on TeimenSiage
                ' rather than SimaKakou. The same pocket can therefore be stepped in one file and
                ' cut whole in the other.
                If Hv > (CutterD2 * 2 + 1) And Wv > (CutterD2 * 2 + 1) Then SimaFlag = 1

                If SimaFlag = 1 And TeimenSiage = 1 Then
                    If Yoko >= Tate Then
                        dy = Tate / 2
                    Else
                        dy = Yoko / 2
                    End If

                    dx = dy - (SimaHaba / 2)
                    K = CInt(Fix(dx / StdHaba))
                    If K = 0 Then K = 1
                    DT = dx / K
                    If DT > MaxHaba Then
                        K = K + 1
                        DT = dx / K
                    End If
                    K = K + 1
                    ReDim S5(K), S6(K), S7(K)

                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    For J = K To 1 Step -1
                        If J = 1 Then
                            If Tate > Yoko Then
                                S5(J) = yyy - DT * 2
                                S6(J) = SimaHaba
                            Else
                                S5(J) = SimaHaba
                                S6(J) = xxx - DT * 2
                            End If

                            If SimaHaba < (rrr * 2) Then
                                If SimaHaba / 2 >= CutR + 1 Then
                                    S7(J) = SimaHaba / 2 - 1
                                Else
                                    S7(J) = SimaHaba / 2
                                End If
                            Else
                                S7(J) = rrr
                            End If
                        ElseIf J = K Then
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        Else
                            yyy = yyy - DT * 2
                            xxx = xxx - DT * 2
                            StepNo = rrr - DT
                            If StepNo >= CutR Then
                                rrr = StepNo
                            Else
                                If yyy > xxx Then
                                    If xxx < rrr * 2 Then
                                        If xxx / 2 >= (CutR + 1) Then
                                            rrr = xxx / 2 - 1
                                        Else
                                            rrr = xxx / 2
                                        End If
                                    End If
                                Else
                                    If yyy < rrr * 2 Then
                                        If yyy / 2 >= (CutR + 1) Then
                                            rrr = yyy / 2 - 1
                                        Else
                                            rrr = yyy / 2
                                        End If
                                    End If
                                End If
                            End If
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        End If
                    Next J
                    For J = 1 To K
                        yyy = S5(J)
                        xxx = S6(J)
                        rrr = S7(J)
                        ' Each finishing ring gets a repeat count Kv and a stage code Sv. The
                        ' innermost ring gets 1 and 1, middle rings get 1 and 2, and the outermost
                        ' ring gets Kaisu and 3, so Kaisu applies only to the final outline.
                        If J = 1 Then
                            Kv = 1
                            Sv = 1
                        ElseIf J = K Then
                            Kv = Kaisu
                            Sv = 3
                        Else
                            Kv = 1
                            Sv = 2
                        End If

                        swf.WriteLine("(------------------------------------------)")
                        swf.WriteLine("(WIDTH " + Format(xxx, "0.000") + "  LENGTH " + Format(yyy, "0.000") _
                            + "  CORNER " + Format(rrr, "0.000") + " R)")

                        If SLeft = 1 Then
                            SikakuSiage2(yyy, xxx, rrr, Kv, Sv)
                        Else
                            SikakuSiage1(yyy, xxx, rrr, Kv, Sv)
                        End If
                    Next J

                Else
                    ' An unstepped finish uses stage code 0 with the full Kaisu repeat count.
                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    Kv = Kaisu
                    Sv = 0

                    If SLeft = 1 Then
                        SikakuSiage2(yyy, xxx, rrr, Kv, Sv)
                    Else
                        SikakuSiage1(yyy, xxx, rrr, Kv, Sv)
                    End If
                End If
            Next I

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")

            swf.Close()  'ファイルをクローズ

            ' The confirmation file is built from the roughing settings (CutterD, DNo, Speed, Feed
            ' and the SimaKakou flag), so its nesting of rectangles matches the roughing file.
            swc = New StreamWriter(FilePath3)

            swc.WriteLine("%")
            swc.WriteLine("(RECTANGLE HOLE2 CONFIRMATION -OFFSET)")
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

            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" + Format(Speed, "0"))
            swc.WriteLine("F" + Format(Feed, "0"))

            swc.WriteLine("M03")

            For I = 0 To Num - 1

                SimaFlag = 0
                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Wv = DataGridView1.Item(4, I).Value
                Hv = DataGridView1.Item(5, I).Value
                Rv = DataGridView1.Item(6, I).Value
                Ev = DataGridView1.Item(7, I).Value
                Fv = DataGridView1.Item(8, I).Value

                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv
                AprR = CornerR - MinusRr

                swc.WriteLine("(----  NO " + Format(I + 1, "0") + "  ----)")

                swc.WriteLine("(X " + Format(Xv, "0.000") + "  Y " + Format(Yv, "0.000") _
                    + "  Z " + Format(Zv, "0.000") + "  ANGLE " + Format(Av, "0.000") + ")")
                swc.WriteLine("(WIDTH " + Format(Wv, "0.000") + "  LENGTH " + Format(Hv, "0.000") _
                    + "  CORNER " + Format(CornerR, "0.000") + "R  DEPTH " + Format(Ev, "0.000") _
                    + "  APPROACH " + Format(AprR, "0.000") + " R)")

                ' This test uses the same cutter and flag as roughing, so each confirmation ring
                ' lines up with a roughing ring.
                If Hv > (CutterD * 2 + 1) And Wv > (CutterD * 2 + 1) Then SimaFlag = 1

                If SimaFlag = 1 And SimaKakou = 1 Then
                    If Yoko >= Tate Then
                        dy = Tate / 2
                    Else
                        dy = Yoko / 2
                    End If

                    dx = dy - (SimaHaba / 2)
                    K = CInt(Fix(dx / StdHaba))
                    If K = 0 Then K = 1
                    DT = dx / K
                    If DT > MaxHaba Then
                        K = K + 1
                        DT = dx / K
                    End If
                    K = K + 1
                    ReDim S5(K), S6(K), S7(K)

                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    For J = K To 1 Step -1
                        If J = 1 Then
                            If Tate > Yoko Then
                                S5(J) = yyy - DT * 2
                                S6(J) = SimaHaba
                            Else
                                S5(J) = SimaHaba
                                S6(J) = xxx - DT * 2
                            End If

                            If SimaHaba < (rrr * 2) Then
                                If SimaHaba / 2 >= CutR + 1 Then
                                    S7(J) = SimaHaba / 2 - 1
                                Else
                                    S7(J) = SimaHaba / 2
                                End If
                            Else
                                S7(J) = rrr
                            End If
                        ElseIf J = K Then
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        Else
                            yyy = yyy - DT * 2
                            xxx = xxx - DT * 2
                            StepNo = rrr - DT
                            If StepNo >= CutR Then
                                rrr = StepNo
                            Else
                                If yyy > xxx Then
                                    If xxx < rrr * 2 Then
                                        If xxx / 2 >= (CutR + 1) Then
                                            rrr = xxx / 2 - 1
                                        Else
                                            rrr = xxx / 2
                                        End If
                                    End If
                                Else
                                    If yyy < rrr * 2 Then
                                        If yyy / 2 >= (CutR + 1) Then
                                            rrr = yyy / 2 - 1
                                        Else
                                            rrr = yyy / 2
                                        End If
                                    End If
                                End If
                            End If
                            S5(J) = yyy
                            S6(J) = xxx
                            S7(J) = rrr
                        End If
                    Next J

                    For J = 1 To K
                        yyy = S5(J)
                        xxx = S6(J)
                        rrr = S7(J)
                        swc.WriteLine("(------------------------------------------)")
                        swc.WriteLine("(WIDTH " + Format(xxx, "0.000") + "  LENGTH " + Format(yyy, "0.000") _
                         + "  CORNER " + Format(rrr, "0.000") + " R)")

                        ' The check routines receive only the size and corner radius, with no
                        ' stage or repeat arguments.
                        If SLeft = 1 Then
                            SikakuCheck2(yyy, xxx, rrr)
                        Else
                            SikakuCheck1(yyy, xxx, rrr)
                        End If
                    Next J
                Else
                    yyy = Tate
                    xxx = Yoko
                    rrr = CornerR
                    If SLeft = 1 Then
                        SikakuCheck2(yyy, xxx, rrr)
                    Else
                        SikakuCheck1(yyy, xxx, rrr)
                    End If
                End If
            Next I


            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")

            swc.Close()  'ファイルをクローズ

            ' The completion message appears only after all three writers have been closed without
            ' an exception.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Whichever writers were created are closed so that no file stays locked, but a file
            ' that was only partly written remains on disk.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try

    End Sub


End Class
