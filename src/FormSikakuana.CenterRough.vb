Imports System.Management
Imports Horikomi_UserMath

Partial Public Class FormSikakuana
    Inherits Form

    ''' <summary>
    ''' TateA is the pocket size along Y and YokoA the size along X before rotation, and CornerA is
    ''' the corner radius. Passing Agaru as 1 in helical mode raises the tool to Zv before the exit
    ''' arc. The toolpath runs counter-clockwise under G41 and starts and ends at the centre.
    ''' </summary>
    Private Sub SikakuAra1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, _
                           ByVal Agaru As Integer)

        ' K and L hold the half width and half height. M first holds the 45-degree offset on the
        ' approach arc and is later reused as the Z height of the approach move.
        Dim K As Double, L As Double, M As Double
        ' A2 approximates the square root of two, so AprR / A2 is the X and Y offset of a point at
        ' 45 degrees on a circle of radius AprR.
        Dim A2 As Double = 1.41421356
        ' C2 is the current cut depth below Zv and is advanced by Pitch.
        Dim C2 As Double
        ' TmpDeepH is the depth the current DeepMode step reaches. XmlIndex and XmlValue pass
        ' rotation parameters to rot3dp, and only elements 1 and 2 are set.
        Dim TmpDeepH As Double, XmlIndex(6) As Integer
        ' TmpZF is the approach Z for the current step and is lowered by DepthPich after each
        ' step.
        Dim XmlValue(6) As Double, TmpZF As Double
        ' A local copy lets a single step that already reaches RoughH fall back to the plain path
        ' without changing DeepMode.
        Dim TmpDeepMode As Integer
        Dim J As Integer
        ' Each array is a point with X in element 1 and Y in element 2, given in pocket-local
        ' coordinates and rotated in place by gorot.
        Dim KD(3) As Double, LD(3) As Double, MD(3) As Double
        Dim ND(3) As Double, OD(3) As Double, PD(3) As Double
        Dim QD(3) As Double, RD(3) As Double, SD(3) As Double
        Dim TD(3) As Double, UD(3) As Double, VD(3) As Double
        Dim WD(3) As Double, XD(3) As Double, YD(3) As Double
        Dim ZD(3) As Double

        Try
            ' The approach arc radius is the corner radius less MinusRr, but it is never smaller
            ' than CutR. For example, with CornerA 5, MinusRr 2 and CutR 1 the radius is 3.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            ' The rotation by Angle must be set up before any gorot call, because every point
            ' below is rotated with it.
            XmlIndex(1) = 1
            XmlIndex(2) = 0
            XmlValue(1) = Angle
            rot3dp(XmlIndex, XmlValue)
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

            L = TateA / 2
            K = YokoA / 2

            ' With AprR 3, M is about 2.121, so KD sits at (2.121, L - 0.879) on the circle around
            ' VD.
            M = AprR / A2

            ' KD is where the cutter starts the approach arc, 45 degrees to the right of the top
            ' of the circle centred at VD.
            KD(1) = M
            KD(2) = L - AprR + M
            gorot(KD)

            ' LD, the middle of the top wall at (0, L), is where the approach arc ends, where
            ' every lap starts and closes, and where the exit arc begins.
            LD(1) = 0
            LD(2) = L
            gorot(LD)

            ' MD ends the top wall on the left side, and the lap runs left from LD, so the contour
            ' is walked counter-clockwise.
            MD(1) = CornerA - K
            MD(2) = L
            gorot(MD)

            ' ND through TD continue the lap down the left wall, along the bottom, up the right
            ' wall and back along the top, with a corner arc joining each wall to the next.
            ND(1) = -K
            ND(2) = L - CornerA
            gorot(ND)

            OD(1) = -K
            OD(2) = CornerA - L
            gorot(OD)

            PD(1) = CornerA - K
            PD(2) = -L
            gorot(PD)

            QD(1) = K - CornerA
            QD(2) = -L
            gorot(QD)

            RD(1) = K
            RD(2) = CornerA - L
            gorot(RD)

            SD(1) = K
            SD(2) = L - CornerA
            gorot(SD)

            TD(1) = K - CornerA
            TD(2) = L
            gorot(TD)

            ' UD mirrors KD about the Y axis, so the exit arc leaves LD symmetrically to the
            ' approach.
            UD(1) = -M
            UD(2) = L - AprR + M
            gorot(UD)

            ' VD is the centre of both the approach and exit arcs and lies AprR below LD.
            VD(1) = 0
            VD(2) = L - AprR
            gorot(VD)

            ' WD, XD, YD and ZD are the centres of the top-left, bottom-left, bottom-right and
            ' top-right corner arcs, each CornerA in from both walls.
            WD(1) = CornerA - K
            WD(2) = L - CornerA
            gorot(WD)

            XD(1) = CornerA - K
            XD(2) = CornerA - L
            gorot(XD)

            YD(1) = K - CornerA
            YD(2) = CornerA - L
            gorot(YD)

            ZD(1) = K - CornerA
            ZD(2) = L - CornerA
            gorot(ZD)


            ' The tool rapids to the pocket centre at its current height, and every pass leaves
            ' from and returns to this point.
            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' The first pass cuts Pitch deep, and in DeepMode the first step reaches DepthPich.
            C2 = Pitch
            TmpDeepH = DepthPich
            TmpZF = Zv
            TmpDeepMode = DeepMode
            ' When the first step would already reach RoughH, stepping gains nothing, so the plain
            ' path below is used.
            If DeepMode = 1 And TmpDeepH >= RoughH Then
                TmpDeepMode = 0
            End If

            If TmpDeepMode = 1 Then
                ' Each iteration is one depth step ending at TmpDeepH. The step after the one
                ' equal to RoughH pushes TmpDeepH past it, which ends the loop.
                Do While TmpDeepH <= RoughH
                    ' C2 carries over between steps and is only capped here, so passes continue
                    ' where the last step stopped. With Pitch 0.5 and DepthPich 1.2, step one cuts
                    ' 0.5, 1.0 and 1.2 and leaves C2 at 1.7, and step two cuts 1.7, 2.2 and 2.4.
                    If (C2 > TmpDeepH) Then
                        C2 = TmpDeepH
                    End If

                    ' The approach goes to TmpZF, or ZFchange above it, and then feeds down to
                    ' TmpZF, which tracks the floor left by the previous step.
                    If ZFchange > 0 Then
                        M = TmpZF + ZFchange
                    Else
                        M = TmpZF
                    End If
                    ' In G01Mode the approach is fed at ZFeed and the feed is then reset to Feed
                    ' for cutting; otherwise the approach is a rapid.
                    If G01Mode = 1 Then
                        swr.WriteLine("G01Z" & Format(M, "0.000") & "F" & Format(ZFeed, "0"))
                        swr.WriteLine("F" & Format(Feed, "0"))
                    Else
                        swr.WriteLine("G00Z" & Format(M, "0.000"))
                    End If

                    If ZFchange > 0 Then
                        swr.WriteLine("G01Z" & Format(TmpZF, "0.000"))
                    End If

                    ' In helical mode the cutter enters once and then ramps down to each new depth
                    ' along the wall segment from LD to MD.
                    If Herical = 1 Then
                        ' G41 with offset DNo is switched on during the straight move to KD, so
                        ' compensation is active before the arc reaches the wall.
                        swr.WriteLine("G01G41X" & Format(Xv + KD(1), "0.000") & "Y" & Format(Yv + KD(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000") & _
                                      "I" & Format(VD(1) - KD(1), "0.000") & "J" & Format(VD(2) - KD(2), "0.000"))
                        ' Each lap descends to Zv - C2 on the move to MD and then follows the full
                        ' contour back to LD at that depth.
                        Do While C2 <= TmpDeepH
                            swr.WriteLine("(--- Z " & Format(Zv - C2, "0.000") & " ---)")
                            swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000") & _
                                    "Z" & Format(Zv - C2, "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                                    "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                                 "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                                   "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                                   "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                            ' The depth advances by Pitch, capped at TmpDeepH. Once C2 equals
                            ' TmpDeepH it is pushed past it to end the loop; with TmpDeepH 1.2 and
                            ' Pitch 0.5 the laps cut 0.5, 1.0 and 1.2.
                            If TmpDeepH - C2 > Pitch Then
                                C2 = C2 + Pitch
                            ElseIf TmpDeepH = C2 Then
                                C2 = C2 + Pitch
                            Else
                                C2 = TmpDeepH
                            End If

                        Loop
                        ' One more lap at the final depth, with no Z change, removes the ramp left
                        ' by the last descending lap.
                        swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                                "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                             "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                               "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                               "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                        ' With Agaru set to 1, the tool is fed back up to Zv before it leaves the
                        ' wall.
                        If Agaru = 1 Then
                            swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                        End If
                        ' The exit arc runs from LD to UD around VD, and compensation is then
                        ' cancelled with G40 back at the centre.
                        swr.WriteLine("G03X" & Format(Xv + UD(1), "0.000") & "Y" & Format(Yv + UD(2), "0.000") & _
                                                "I" & Format(VD(1) - LD(1), "0.000") & "J" & Format(VD(2) - LD(2), "0.000"))
                        swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                    Else
                        ' In the non-helical path, each pass plunges at the centre to its depth,
                        ' enters with G41, cuts one full lap, exits and cancels compensation at
                        ' the centre.
                        Do While C2 <= TmpDeepH
                            swr.WriteLine("G01Z" & Format(Zv - C2, "0.000"))
                            swr.WriteLine("G01G41X" & Format(Xv + KD(1), "0.000") & "Y" & Format(Yv + KD(2), "0.000") & "D" & Format(DNo, "0"))
                            swr.WriteLine("G03X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000") & _
                                          "I" & Format(VD(1) - KD(1), "0.000") & "J" & Format(VD(2) - KD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                                          "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                           "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                           "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                           "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + UD(1), "0.000") & "Y" & Format(Yv + UD(2), "0.000") & _
                                          "I" & Format(VD(1) - LD(1), "0.000") & "J" & Format(VD(2) - LD(2), "0.000"))
                            swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                            ' This uses the same depth stepping as the helical laps, capped at
                            ' TmpDeepH.
                            If TmpDeepH - C2 > Pitch Then
                                C2 = C2 + Pitch
                            ElseIf TmpDeepH = C2 Then
                                C2 = C2 + Pitch
                            Else
                                C2 = TmpDeepH
                            End If
                        Loop
                    End If

                    If TmpDeepH < RoughH Then
                        If ZUpFlag = 1 Then
                            swr.WriteLine("G00Z" & Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        End If
                        If DwellFlag = 1 Then
                            For J = 1 To ListCount
                                swr.WriteLine(DwellStr(J))
                            Next J
                        End If
                    End If

                    ' The approach height drops by DepthPich and TmpDeepH advances by DepthPich,
                    ' capped at RoughH. With RoughH 3 and DepthPich 1.2 the steps end at 1.2, 2.4
                    ' and 3, and the next advance to 4.2 ends the loop.
                    TmpZF = TmpZF - DepthPich
                    If RoughH - TmpDeepH > DepthPich Then
                        TmpDeepH = TmpDeepH + DepthPich
                    ElseIf TmpDeepH = RoughH Then
                        TmpDeepH = TmpDeepH + DepthPich
                    Else
                        TmpDeepH = RoughH
                    End If
                Loop
            Else
                ' The single series approaches at Zv and cuts in Pitch passes down to RoughH
                ' without any retract between passes.
                If ZFchange > 0 Then
                    M = Zv + ZFchange
                Else
                    M = Zv
                End If
                If G01Mode = 1 Then
                    swr.WriteLine("G01Z" & Format(M, "0.000") & "F" & Format(ZFeed, "0"))
                    swr.WriteLine("F" & Format(Feed, "0"))
                Else
                    swr.WriteLine("G00Z" & Format(M, "0.000"))
                End If

                If ZFchange > 0 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                End If

                If Herical = 1 Then
                    swr.WriteLine("G01G41X" & Format(Xv + KD(1), "0.000") & "Y" & Format(Yv + KD(2), "0.000") & "D" & Format(DNo, "0"))
                    swr.WriteLine("G03X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000") & _
                                  "I" & Format(VD(1) - KD(1), "0.000") & "J" & Format(VD(2) - KD(2), "0.000"))

                    ' Each helical lap ramps to Zv - C2 along the segment from LD to MD, with
                    ' depths capped at RoughH instead of a step depth.
                    Do While C2 <= RoughH
                        swr.WriteLine("(--- Z " & Format(Zv - C2, "0.000") & " ---)")
                        swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000") & _
                                "Z" & Format(Zv - C2, "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                                "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                             "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                               "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                               "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                        ' With RoughH 1.2 and Pitch 0.5, C2 goes 0.5, 1.0 and 1.2, and then 1.7
                        ' ends the loop.
                        If RoughH - C2 > Pitch Then
                            C2 = C2 + Pitch
                        ElseIf RoughH = C2 Then
                            C2 = C2 + Pitch
                        Else
                            C2 = RoughH
                        End If
                    Loop
                    ' A final flat lap at RoughH cleans off the ramp left by the last descending
                    ' lap.
                    swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                            "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                    swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                         "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                    swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                           "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                    swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                           "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                    swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                    ' With Agaru set to 1, the tool is fed back up to Zv before the exit arc.
                    If Agaru = 1 Then
                        swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                    End If
                    swr.WriteLine("G03X" & Format(Xv + UD(1), "0.000") & "Y" & Format(Yv + UD(2), "0.000") & _
                                            "I" & Format(VD(1) - LD(1), "0.000") & "J" & Format(VD(2) - LD(2), "0.000"))
                    swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                Else
                    ' Each pass plunges at the centre, enters with G41, cuts one lap, exits to UD
                    ' and cancels G40 at the centre.
                    Do While C2 <= RoughH
                        swr.WriteLine("G01Z" & Format(Zv - C2, "0.000"))
                        swr.WriteLine("G01G41X" & Format(Xv + KD(1), "0.000") & "Y" & Format(Yv + KD(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000") & _
                                      "I" & Format(VD(1) - KD(1), "0.000") & "J" & Format(VD(2) - KD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + MD(1), "0.000") & "Y" & Format(Yv + MD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + ND(1), "0.000") & "Y" & Format(Yv + ND(2), "0.000") & _
                                                      "I" & Format(WD(1) - MD(1), "0.000") & "J" & Format(WD(2) - MD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + OD(1), "0.000") & "Y" & Format(Yv + OD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + PD(1), "0.000") & "Y" & Format(Yv + PD(2), "0.000") & _
                                       "I" & Format(XD(1) - OD(1), "0.000") & "J" & Format(XD(2) - OD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + QD(1), "0.000") & "Y" & Format(Yv + QD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + RD(1), "0.000") & "Y" & Format(Yv + RD(2), "0.000") & _
                                       "I" & Format(YD(1) - QD(1), "0.000") & "J" & Format(YD(2) - QD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + SD(1), "0.000") & "Y" & Format(Yv + SD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + TD(1), "0.000") & "Y" & Format(Yv + TD(2), "0.000") & _
                                       "I" & Format(ZD(1) - SD(1), "0.000") & "J" & Format(ZD(2) - SD(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + LD(1), "0.000") & "Y" & Format(Yv + LD(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + UD(1), "0.000") & "Y" & Format(Yv + UD(2), "0.000") & _
                                      "I" & Format(VD(1) - LD(1), "0.000") & "J" & Format(VD(2) - LD(2), "0.000"))
                        swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                        If RoughH - C2 > Pitch Then
                            C2 = C2 + Pitch
                        ElseIf RoughH = C2 Then
                            C2 = C2 + Pitch
                        Else
                            C2 = RoughH
                        End If
                    Loop
                End If
            End If

            ' After all passes, the tool rapids to RapidZ.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' Any exception is shown in a message box and the method returns, and lines already
            ' written to swr stay written.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
