' Generates the G-code for rough-milling a rectangular pocket with rounded corners, writing each
' block to the shared writer swr. SikakuAra1 first builds the contour points and arc centres in
' pocket-centred coordinates. It passes each one through gorot after rot3dp has been given Angle,
' then emits moves relative to the centre Xv, Yv. The depth schedule comes from form-level values:
' Pitch is the step per pass, DepthPich the depth of each stage and RoughH the total depth.
' DeepMode chooses staged or single-series cutting, and Herical chooses ramped or plunged passes.
' Any exception is reported in a message box and stops further output.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TateA is the pocket's Y size and YokoA its X size, both full lengths that are halved below;
    ''' CornerA is the radius of the corner arcs. Agaru matters only on the helical path: when it is
    ''' 1, the tool feeds back up to Zv after the last lap and before the lead-out arc. Output goes
    ''' to swr and nothing is returned.
    ''' </summary>
    Private Sub SikakuAra1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal Agaru As Integer)

        '----- 四角穴粗削り -----
        '(0,0)中央　(1:-,2:-)左下　(1:+,2:-)右下 (1:-,2:+)左上　(1:+,2:+)右上

        Dim ArukuR As Double
        ' Approximation of the square root of two; dividing AprR by it gives the X and Y offsets
        ' of the point at 45 degrees on a circle of radius AprR.
        Dim GORT_L As Double = 1.41421356
        ' Arguments for rot3dp; only ij8(1), ij8(2) and xy8(1) are filled, and index 0 is left
        ' unused.
        Dim ij8(6) As Integer
        Dim xy8(6) As Double
        Dim YL, XL As Double        '縦、横の長さ/2
        ' Each point array uses element 1 for X and element 2 for Y, measured from the pocket
        ' centre before gorot is applied; element 0 is unused.
        Dim p1(3) As Double         '四角の左上角以外座標 x,y
        Dim p2(3) As Double         '移動後の座標
        Dim p3(3) As Double
        Dim p4(3) As Double
        Dim p5(3) As Double
        Dim p6(3) As Double
        Dim p7(3) As Double
        Dim p8(3) As Double
        Dim p9(3) As Double
        Dim p10(3) As Double
        Dim p11(3) As Double
        ' p100 to p104 are arc centres: p100 for the lead-in and lead-out arcs, p101 to p104 for
        ' the four corners.
        Dim p100(3) As Double    '中央円の座標
        Dim p101(3) As Double
        Dim p102(3) As Double
        Dim p103(3) As Double
        Dim p104(3) As Double
        Dim Dep As Double              '各切込を決める
        ' DeepA is the cumulative depth of the current pass below Zv; DeepF is the floor of the
        ' current stage in staged mode.
        Dim DeepA, DeepF As Double
        Try

            ' The lead-in radius is the corner radius less MinusRr, but never below CutR; for
            ' example CornerA 5, MinusRr 1 and CutR 3 give AprR 4, while CornerA 3 would give 2
            ' and be raised to 3.
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            ' rot3dp is called once with Angle before any gorot call below, so every point is
            ' transformed by the same setting.
            ij8(1) = 1
            ij8(2) = 0
            xy8(1) = Angle
            rot3dp(ij8, xy8)
            ' bxy is zeroed here, ahead of every gorot call.
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0

            YL = TateA / 2
            XL = YokoA / 2
            ' With AprR 4 this gives about 2.828, so a point offset by (±2.828, +2.828) from p100
            ' lies exactly AprR from it.
            ArukuR = AprR / GORT_L

            '-----四角穴原点 左上の移動---------
            p1(1) = ArukuR
            ' p1 is the lead-in start, 45 degrees up and to the right of p100 on the lead-in
            ' circle. With TateA 40 (YL 20) and AprR 4, p100 is (0, 16) and p1 about (2.828,
            ' 18.828).
            p1(2) = YL - AprR + ArukuR
            gorot(p1)

            ' p2 is the midpoint of the top edge and the top of the lead-in circle; every lap of
            ' the contour starts and ends here.
            p2(1) = 0
            p2(2) = YL
            gorot(p2)

            ' p3 to p10 are the tangent points where straight edges meet the corner arcs, in
            ' cutting order: left along the top, down the left side, right along the bottom, up
            ' the right side. With XL 30, YL 20 and CornerA 5, p3 is (-25, 20) and p4 is (-30,
            ' 15).
            p3(1) = CornerA - XL
            p3(2) = YL
            gorot(p3)

            p4(1) = -XL
            p4(2) = YL - CornerA
            gorot(p4)

            p5(1) = -XL
            p5(2) = CornerA - YL
            gorot(p5)

            p6(1) = CornerA - XL
            p6(2) = -YL
            gorot(p6)

            p7(1) = XL - CornerA
            p7(2) = -YL
            gorot(p7)

            p8(1) = XL
            p8(2) = CornerA - YL
            gorot(p8)

            p9(1) = XL
            p9(2) = YL - CornerA
            gorot(p9)

            p10(1) = XL - CornerA
            p10(2) = YL
            gorot(p10)

            ' p11 mirrors p1 across the Y axis, so the lead-out arc from p2 around p100 ends 45
            ' degrees past the top, on the left.
            p11(1) = -ArukuR
            p11(2) = YL - AprR + ArukuR
            gorot(p11)


            ' Centre of the lead-in and lead-out arcs, AprR below the top edge, so the arc through
            ' p2 is tangent to that edge.
            p100(1) = 0
            p100(2) = YL - AprR
            gorot(p100)

            p101(1) = CornerA - XL
            p101(2) = YL - CornerA
            gorot(p101)

            p102(1) = CornerA - XL
            p102(2) = CornerA - YL
            gorot(p102)

            p103(1) = XL - CornerA
            p103(2) = CornerA - YL
            gorot(p103)

            p104(1) = XL - CornerA
            p104(2) = YL - CornerA
            gorot(p104)


            ' Rapid to the pocket centre; the centre itself is not passed through gorot, only the
            ' offsets added to it are.
            swr.WriteLine("G00" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

            ' The first pass cuts one Pitch below Zv; Dep is the Z the tool is brought to before
            ' the first pass of each stage.
            DeepA = Pitch
            DeepF = DepthPich
            Dep = Zv

            Dim Mode As Integer = DeepMode
            ' Staged mode is dropped when the first stage alone already reaches RoughH, since
            ' there would be only one stage.
            If DeepMode = 1 And DeepF >= RoughH Then Mode = 0
            If Mode = 1 Then
                ' Each outer iteration is one stage whose floor is DeepF. DeepA is not reset
                ' between stages, so passes continue from where the previous stage stopped.
                Do Until DeepF > RoughH
                    ' After a stage DeepA is one Pitch past the old floor; this clamp keeps it
                    ' from overshooting a new floor that is closer than that.
                    If DeepA > DeepF Then DeepA = DeepF
                    Dim ADZ As Double
                    ' With a positive ZFchange the tool rapids to that height above Dep and then
                    ' feeds the rest of the way down; otherwise it rapids straight to Dep.
                    If ZFchange > 0 Then ADZ = Dep + ZFchange Else ADZ = Dep

                    swr.WriteLine("G00" + "Z" + Format(ADZ, "0.000"))
                    If ZFchange > 0 Then swr.WriteLine("G01" + "Z" + Format(Dep, "0.000"))

                    If Herical = 1 Then
                        ' Helical path: cutter compensation is switched on and the lead-in arc is
                        ' cut once, at the approach height, before any ramp.
                        swr.WriteLine("G01" + "G41" + "X" + Format(Xv + p1(1), "0.000") + "Y" + Format(Yv + p1(2), "0.000") + "D" + Format(DNo, "0"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000") + "I" + Format(p100(1) - p1(1), "0.000") + "J" + Format(p100(2) - p1(2), "0.000"))
                        Do Until DeepA > DeepF
                            swr.WriteLine("(--- Z " + Format(Zv - DeepA, "0.000") + " ---)")
                            ' Each lap begins with a ramp along the top edge from p2 to p3,
                            ' descending to Zv - DeepA while moving instead of plunging.
                            swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000") + "Z" + Format(Zv - DeepA, "0.000"))
                            swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                            swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                            swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                            swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                            swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                            swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                            swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                            swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))

                            ' Step rule shared by all four pass loops: add Pitch while more than
                            ' one Pitch remains, otherwise land exactly on the floor, and once on
                            ' the floor add Pitch so the loop ends. With Pitch 2 and DeepF 5 the
                            ' passes are 2, 4 and 5, then DeepA becomes 7. The equality test holds
                            ' because the floor value was copied into DeepA rather than
                            ' calculated.
                            If DeepF - DeepA > Pitch Then
                                DeepA = DeepA + Pitch
                            ElseIf DeepF = DeepA Then
                                DeepA = DeepA + Pitch
                            Else
                                DeepA = DeepF
                            End If
                        Loop
                        ' One further lap at the reached depth with no Z word, so the stretch from
                        ' p2 to p3 is also cut flat at that depth, not only ramped.
                        swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))
                        ' With Agaru 1 the tool feeds back up to Zv before leaving the wall;
                        ' otherwise it leaves at depth.
                        If Agaru = 1 Then swr.WriteLine("G01" + "Z" + Format(Zv, "0.000"))
                        ' Lead-out arc around p100 to p11, then compensation is cancelled on the
                        ' move back to the centre.
                        swr.WriteLine("G03" + "X" + Format(Xv + p11(1), "0.000") + "Y" + Format(Yv + p11(2), "0.000") + "I" + Format(p100(1) - p2(1), "0.000") + "J" + Format(p100(2) - p2(2), "0.000"))
                        swr.WriteLine("G01" + "G40" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
                        ' Skips the plunge loop, so the helical and plunged paths never both run
                        ' for one stage.
                        GoTo NEXTS
                    End If

                    ' Plunged path: every pass feeds straight down at the current XY, then enters,
                    ' laps and leaves with its own lead-in and lead-out.
                    Do Until DeepA > DeepF
                        swr.WriteLine("G01" + "Z" + Format(Zv - DeepA, "0.000"))
                        swr.WriteLine("G01" + "G41" + "X" + Format(Xv + p1(1), "0.000") + "Y" + Format(Yv + p1(2), "0.000") + "D" + Format(DNo, "0"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000") + "I" + Format(p100(1) - p1(1), "0.000") + "J" + Format(p100(2) - p1(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p11(1), "0.000") + "Y" + Format(Yv + p11(2), "0.000") + "I" + Format(p100(1) - p2(1), "0.000") + "J" + Format(p100(2) - p2(2), "0.000"))
                        ' Returning to the centre here means the next pass plunges at the centre,
                        ' not on the wall.
                        swr.WriteLine("G01" + "G40" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

                        If DeepF - DeepA > Pitch Then
                            DeepA = DeepA + Pitch
                        ElseIf DeepF = DeepA Then
                            DeepA = DeepA + Pitch
                        Else
                            DeepA = DeepF
                        End If
                    Loop
NEXTS:
                    ' Only between stages does the tool retract to Zv + Zup or to RapidZ and write
                    ' the dwell lines. After the last stage DeepF equals RoughH, and the final
                    ' retract at the end is used instead.
                    If DeepF < RoughH Then
                        If ZUpFlag = 1 Then
                            swr.WriteLine("G00" + "Z" + Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00" + "Z" + Format(RapidZ, "0.000"))
                        End If
                        If DwellFlag = 1 Then
                            Dim k As Integer
                            ' DwellStr is read from index 1 to ListCount, so element 0 is never
                            ' written.
                            For k = 1 To ListCount
                                swr.WriteLine(DwellStr(k))
                            Next k
                        End If
                    End If
                    ' Dep moves down one stage, so the next stage's approach stops at the previous
                    ' floor rather than at Zv.
                    Dep = Dep - DepthPich
                    ' Same step rule for stages. With DepthPich 5 and RoughH 12, the floors are 5,
                    ' 10 and 12; after the 12 stage DeepF becomes 17 and the outer loop ends. With
                    ' Pitch 2 the passes are then 2, 4, 5, 7, 9, 10 and 12.
                    If RoughH - DeepF > DepthPich Then
                        DeepF = DeepF + DepthPich
                    ElseIf DeepF = RoughH Then
                        DeepF = DeepF + DepthPich
                    Else
                        DeepF = RoughH
                    End If
                Loop
            Else
                ' Single series: one approach to Zv, then passes stepped straight to RoughH with
                ' no intermediate retracts or dwells.
                Dim ADZ As Double
                If ZFchange > 0 Then ADZ = Zv + ZFchange Else ADZ = Zv
                swr.WriteLine("G00" + "Z" + Format(ADZ, "0.000"))
                If ZFchange > 0 Then swr.WriteLine("G01" + "Z" + Format(Zv, "0.000"))
                If Herical = 1 Then
                    swr.WriteLine("G01" + "G41" + "X" + Format(Xv + p1(1), "0.000") + "Y" + Format(Yv + p1(2), "0.000") + "D" + Format(DNo, "0"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000") + "I" + Format(p100(1) - p1(1), "0.000") + "J" + Format(p100(2) - p1(2), "0.000"))
                    ' Same ramped laps as the staged helical loop, but the floor is RoughH
                    ' throughout.
                    Do Until DeepA > RoughH
                        swr.WriteLine("(--- Z " + Format(Zv - DeepA, "0.000") + " ---)")
                        swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000") + "Z" + Format(Zv - DeepA, "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                        swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                        swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))
                        If RoughH - DeepA > Pitch Then
                            DeepA = DeepA + Pitch
                        ElseIf RoughH = DeepA Then
                            DeepA = DeepA + Pitch
                        Else
                            DeepA = RoughH
                        End If
                    Loop
                    swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))
                    If Agaru = 1 Then swr.WriteLine("G01" + "Z" + Format(Zv, "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p11(1), "0.000") + "Y" + Format(Yv + p11(2), "0.000") + "I" + Format(p100(1) - p2(1), "0.000") + "J" + Format(p100(2) - p2(2), "0.000"))
                    swr.WriteLine("G01" + "G40" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
                    ' Skips the plunge loop below.
                    GoTo NEXTS1
                End If

                ' Plunged passes to RoughH, each a complete entry, lap and exit as in the staged
                ' version.
                Do Until DeepA > RoughH
                    swr.WriteLine("G01" + "Z" + Format(Zv - DeepA, "0.000"))
                    swr.WriteLine("G01" + "G41" + "X" + Format(Xv + p1(1), "0.000") + "Y" + Format(Yv + p1(2), "0.000") + "D" + Format(DNo, "0"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000") + "I" + Format(p100(1) - p1(1), "0.000") + "J" + Format(p100(2) - p1(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p3(1), "0.000") + "Y" + Format(Yv + p3(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p4(1), "0.000") + "Y" + Format(Yv + p4(2), "0.000") + "I" + Format(p101(1) - p3(1), "0.000") + "J" + Format(p101(2) - p3(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p5(1), "0.000") + "Y" + Format(Yv + p5(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p6(1), "0.000") + "Y" + Format(Yv + p6(2), "0.000") + "I" + Format(p102(1) - p5(1), "0.000") + "J" + Format(p102(2) - p5(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p7(1), "0.000") + "Y" + Format(Yv + p7(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p8(1), "0.000") + "Y" + Format(Yv + p8(2), "0.000") + "I" + Format(p103(1) - p7(1), "0.000") + "J" + Format(p103(2) - p7(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p9(1), "0.000") + "Y" + Format(Yv + p9(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p10(1), "0.000") + "Y" + Format(Yv + p10(2), "0.000") + "I" + Format(p104(1) - p9(1), "0.000") + "J" + Format(p104(2) - p9(2), "0.000"))
                    swr.WriteLine("G01" + "X" + Format(Xv + p2(1), "0.000") + "Y" + Format(Yv + p2(2), "0.000"))
                    swr.WriteLine("G03" + "X" + Format(Xv + p11(1), "0.000") + "Y" + Format(Yv + p11(2), "0.000") + "I" + Format(p100(1) - p2(1), "0.000") + "J" + Format(p100(2) - p2(2), "0.000"))
                    swr.WriteLine("G01" + "G40" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
                    If RoughH - DeepA > Pitch Then
                        DeepA = DeepA + Pitch
                    ElseIf RoughH = DeepA Then
                        DeepA = DeepA + Pitch
                    Else
                        DeepA = RoughH
                    End If
                Loop
NEXTS1:
            End If

            ' Final rapid retract, reached by every mode and path.
            swr.WriteLine("G00" + "Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception

            ' An exception ends generation at that point, and the method writes no further lines
            ' to swr.
            MsgBox(ex.Message)

        End Try

    End Sub


End Class
