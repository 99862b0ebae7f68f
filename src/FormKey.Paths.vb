' Generates G-code for an oblong outline centred at Xv, Yv: a finishing path to swf, a single
' check lap to swc, and stepped roughing passes to swr. Each routine builds its points in a local
' frame, with straight sides at plus and minus YokoH and end arcs of radius YokoH centred at plus
' and minus (TateH - CornerA) on the local X axis. Each routine first primes rot3dp with Angle and
' clears bxy, then passes every point through gorot, and adds Xv and Yv only when formatting a
' line. Cutter compensation starts (G41) and ends (G40) on 45-degree arcs of radius AprR. The
' routines share form fields such as AprR, Zv, RapidZ, the feeds and the tool numbers, and each
' call overwrites AprR.
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finishing pass to swf using Feed2 and DNo2, repeating the lap KaisuA times. Zflag below 2
    ''' positions over the centre and descends first; 2 or above links with a G01 XY move at the
    ''' current Z; only 0 and 3 retract at the end.
    ''' </summary>
    Private Sub NagaSiage1(ByVal TateA As Double, ByVal YokoA As Double, _
     ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)

        'Zflag : 0=ŽŸ‚Ö, 1=ŽŸ‚Ö Ž‰ñ‹ó”’ƒpƒX, 2=With ZFchange², 3=Finish
        Dim J As Integer

        Dim AprRt As Double
        Dim rt2 As Double = 1.41421356
        Dim iaxa(6) As Integer
        Dim tanta(6) As Double
        Dim TateH, YokoH, ZCH, ZpointA, ZpointB As Double
        Dim XYiti_Rough(3), XYiti_Finish(3) As Double
        Dim AngleCorA(3), AngleCorB(3), AngleCorC(3) As Double
        Dim AngleCorD(3), AngleCorE(3), AngleCorF(3) As Double
        Dim AngleCorG(3), AngleCorH(3) As Double
        Dim AngleCorP(3), AngleCorQ(3), AngleCorR(3) As Double
        Dim AngleCorS(3), AngleCorT(3), AngleCorU(3) As Double

        Try

            ' The approach radius is CornerA minus MinusRr, never below CutR. For example, CornerA
            ' 5 and MinusRr 1 give 4 when CutR is 3, but 4.5 when CutR is 4.5.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            '‰ñ“]Šî€Œv‚ðZbtÃ‚É‚·‚é
            iaxa(1) = 1 : iaxa(2) = 0 : tanta(1) = Angle
            rot3dp(iaxa, tanta)

            '‰ñ“]’†SÀ•W‚ðŒ´“_‚Ö‚·‚é
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

            ' YokoH is half of TateA and TateH is half of YokoA, as written; YokoH is both the
            ' side offset and the end-arc radius.
            YokoH = TateA / 2
            TateH = YokoA / 2

            ' AprRt is the X and Y offset of a point 45 degrees round a circle of radius AprR; for
            ' example, AprR 4 gives about 2.828.
            AprRt = AprR / rt2

            ' The entry start point lies at offset (AprRt, AprRt) from AngleCorQ, so it is exactly
            ' AprR from that centre.
            XYiti_Rough(1) = AprRt
            XYiti_Rough(2) = YokoH - AprR + AprRt
            gorot(XYiti_Rough)


            ' The top-centre point is where the entry arc ends and where each lap starts and
            ' closes.
            XYiti_Finish(1) = 0
            XYiti_Finish(2) = YokoH
            gorot(XYiti_Finish)


            ' A, D, E and H are the ends of the two straight sides; R and T are the centres of the
            ' end arcs.
            AngleCorA(1) = CornerA - TateH
            AngleCorA(2) = YokoH
            gorot(AngleCorA)


            AngleCorD(1) = CornerA - TateH
            AngleCorD(2) = -YokoH
            gorot(AngleCorD)


            AngleCorE(1) = TateH - CornerA
            AngleCorE(2) = -YokoH
            gorot(AngleCorE)


            AngleCorH(1) = TateH - CornerA
            AngleCorH(2) = YokoH
            gorot(AngleCorH)


            ' The exit end point mirrors XYiti_Rough across the local Y axis, so the exit arc
            ' round AngleCorQ is also 45 degrees of radius AprR.
            AngleCorP(1) = -AprRt
            AngleCorP(2) = YokoH - AprR + AprRt
            gorot(AngleCorP)


            ' The approach-circle centre lies AprR below the top-centre, giving a 45-degree arc
            ' from (AprRt, AprRt) to (0, AprR).
            AngleCorQ(1) = 0
            AngleCorQ(2) = YokoH - AprR
            gorot(AngleCorQ)


            AngleCorR(1) = CornerA - TateH
            AngleCorR(2) = 0
            gorot(AngleCorR)


            AngleCorT(1) = TateH - CornerA
            AngleCorT(2) = 0
            gorot(AngleCorT)

            ' ZpointA is the finishing depth and ZpointB the roughing depth, both measured down
            ' from Zv.
            ZpointA = Zv - FinishH
            ZpointB = Zv - RoughH

            If Zflag < 2 Then
                swf.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))


                ' Descent stops ZFchange above Zv when ZFchange is positive, otherwise at Zv
                ' itself.
                If ZFchange > 0 Then
                    ZCH = Zv + ZFchange
                Else
                    ZCH = Zv
                End If

                ' G01Mode 1 feeds down at ZFeed and then sets Feed2 as the cutting feed; any other
                ' value moves down at rapid.
                If G01Mode = 1 Then
                    swf.WriteLine("G01Z" + Format(ZCH, "0.000") + "F" + Format(ZFeed, "0"))
                    swf.WriteLine("F" + Format(Feed2, "0"))
                Else
                    swf.WriteLine("G00Z" + Format(ZCH, "0.000"))

                End If

                ' This goes to the shallower depth first. For Zv 0, RoughH 1 and FinishH 2,
                ' ZpointB is -1 and ZpointA is -2, so the tool stops at -1 and the entry move
                ' finishes the descent.
                If ZpointB > ZpointA Then
                    swf.WriteLine("G01Z" + Format(ZpointB, "0.000"))
                Else
                    swf.WriteLine("G01Z" + Format(ZpointA, "0.000"))
                End If
            Else
                ' Zflag 2 or above continues from where the previous call left the tool, without
                ' any Z move.
                swf.WriteLine("G01X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            End If


            ' Z ramps to ZpointA along the compensated entry only when the descent above stopped
            ' at ZpointB.
            If Zflag < 2 And ZpointB > ZpointA Then
                swf.WriteLine("G01G41" + "X" + Format(Xv + XYiti_Rough(1), "0.000") + _
                 "Y" + Format(Yv + XYiti_Rough(2), "0.000") + "Z" + Format(ZpointA, "0.000") + "D" + Format(DNo2, "0"))
            Else
                swf.WriteLine("G01G41" + "X" + Format(Xv + XYiti_Rough(1), "0.000") + _
                "Y" + Format(Yv + XYiti_Rough(2), "0.000") + "D" + Format(DNo2, "0"))
            End If
            swf.WriteLine("G03X" + Format(Xv + XYiti_Finish(1), "0.000") + "Y" + Format(Yv + XYiti_Finish(2), "0.000") + _
                "I" + Format(AngleCorQ(1) - XYiti_Rough(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Rough(2), "0.000"))

            ' Each lap runs in the G03 direction: along the top side to A, round R to D, along the
            ' bottom side to E, round T to H, and back to top-centre. A KaisuA of 0 leaves only
            ' the entry and exit arcs.
            For J = 1 To KaisuA
                swf.WriteLine("G01X" + Format(Xv + AngleCorA(1), "0.000") + "Y" + Format(Yv + AngleCorA(2), "0.000"))
                swf.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                    "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

                swf.WriteLine("G01X" + Format(Xv + AngleCorE(1), "0.000") + "Y" + Format(Yv + AngleCorE(2), "0.000"))
                swf.WriteLine("G03X" + Format(Xv + AngleCorH(1), "0.000") + "Y" + Format(Yv + AngleCorH(2), "0.000") + _
                    "I" + Format(AngleCorT(1) - AngleCorE(1), "0.000") + "J" + Format(AngleCorT(2) - AngleCorE(2), "0.000"))

                swf.WriteLine("G01X" + Format(Xv + XYiti_Finish(1), "0.000") + "Y" + Format(Yv + XYiti_Finish(2), "0.000"))
            Next

            '‚ ‚é‚¢‚Ä‚È‚¢

            swf.WriteLine("G03X" + Format(Xv + AngleCorP(1), "0.000") + "Y" + Format(Yv + AngleCorP(2), "0.000") + _
                "I" + Format(AngleCorQ(1) - XYiti_Finish(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Finish(2), "0.000"))
            ' After the exit arc, compensation is cancelled on the move back to the slot centre.
            swf.WriteLine("G01G40X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

            ' Zflag 1 and 2 leave the tool at depth so that the next call can continue from there.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" + Format(RapidZ, "0.000"))
            End If

        Catch ex As Exception
            ' An exception shows its message and ends the routine; lines already written to swf
            ' stay in the output.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Check lap written to swc at Feed with DNo. It uses the same entry, lap and exit as the
    ''' finishing pass, but runs only once, at Zv with no depth subtracted, and always retracts.
    ''' </summary>
    Private Sub NagaCheck1(ByVal TateA As Double, ByVal YokoA As Double, _
     ByVal CornerA As Double)

        Dim AprRt As Double
        Dim rt2 As Double = 1.41421356
        Dim iaxa(6) As Integer
        Dim tanta(6) As Double
        Dim TateH, YokoH, ZCH As Double
        Dim XYiti_Rough(3), XYiti_Finish(3) As Double
        Dim AngleCorA(3), AngleCorB(3), AngleCorC(3) As Double
        Dim AngleCorD(3), AngleCorE(3), AngleCorF(3) As Double
        Dim AngleCorG(3), AngleCorH(3) As Double
        Dim AngleCorP(3), AngleCorQ(3), AngleCorR(3) As Double
        Dim AngleCorS(3), AngleCorT(3), AngleCorU(3) As Double

        Try
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            '‰ñ“]Šî€Œv‚ðZbtÃ‚É‚·‚é
            iaxa(1) = 1 : iaxa(2) = 0 : tanta(1) = Angle
            rot3dp(iaxa, tanta)

            '‰ñ“]’†SÀ•W‚ðŒ´“_‚Ö‚·‚é
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

            YokoH = TateA / 2
            TateH = YokoA / 2

            AprRt = AprR / rt2

            XYiti_Rough(1) = AprRt
            XYiti_Rough(2) = YokoH - AprR + AprRt
            gorot(XYiti_Rough)

            XYiti_Finish(1) = 0
            XYiti_Finish(2) = YokoH
            gorot(XYiti_Finish)

            AngleCorA(1) = CornerA - TateH
            AngleCorA(2) = YokoH
            gorot(AngleCorA)

            AngleCorD(1) = CornerA - TateH
            AngleCorD(2) = -YokoH
            gorot(AngleCorD)

            AngleCorE(1) = TateH - CornerA
            AngleCorE(2) = -YokoH
            gorot(AngleCorE)

            AngleCorH(1) = TateH - CornerA
            AngleCorH(2) = YokoH
            gorot(AngleCorH)

            AngleCorP(1) = -AprRt
            AngleCorP(2) = YokoH - AprR + AprRt
            gorot(AngleCorP)

            AngleCorQ(1) = 0
            AngleCorQ(2) = YokoH - AprR
            gorot(AngleCorQ)

            AngleCorR(1) = CornerA - TateH
            AngleCorR(2) = 0
            gorot(AngleCorR)

            AngleCorT(1) = TateH - CornerA
            AngleCorT(2) = 0
            gorot(AngleCorT)

            'Šñ‚è‘‚«Šigl‚ÍZpoint‚É‘Ž‚ÌÌ‚ð—ÎF('05/06/02)
            swc.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

            If ZFchange > 0 Then
                ZCH = Zv + ZFchange
            Else
                ZCH = Zv
            End If

            If G01Mode = 1 Then
                swc.WriteLine("G01Z" + Format(ZCH, "0.000") + "F" + Format(ZFeed, "0"))
                swc.WriteLine("F" + Format(Feed, "0"))
            Else
                swc.WriteLine("G00Z" + Format(ZCH, "0.000"))
            End If


            ' The tool stops at Zv rather than a cutting depth, and M01 and M03 are emitted before
            ' compensation starts.
            swc.WriteLine("G01Z" + Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01G41" + "X" + Format(Xv + XYiti_Rough(1), "0.000") + _
             "Y" + Format(Yv + XYiti_Rough(2), "0.000") + "D" + Format(DNo, "0"))
            swc.WriteLine("G03X" + Format(Xv + XYiti_Finish(1), "0.000") + "Y" + Format(Yv + XYiti_Finish(2), "0.000") + _
                "I" + Format(AngleCorQ(1) - XYiti_Rough(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Rough(2), "0.000"))


            swc.WriteLine("G01X" + Format(Xv + AngleCorA(1), "0.000") + "Y" + Format(Yv + AngleCorA(2), "0.000"))
            swc.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

            swc.WriteLine("G01X" + Format(Xv + AngleCorE(1), "0.000") + "Y" + Format(Yv + AngleCorE(2), "0.000"))
            swc.WriteLine("G03X" + Format(Xv + AngleCorH(1), "0.000") + "Y" + Format(Yv + AngleCorH(2), "0.000") + _
                "I" + Format(AngleCorT(1) - AngleCorE(1), "0.000") + "J" + Format(AngleCorT(2) - AngleCorE(2), "0.000"))

            swc.WriteLine("G01X" + Format(Xv + XYiti_Finish(1), "0.000") + "Y" + Format(Yv + XYiti_Finish(2), "0.000"))

            swc.WriteLine("G03X" + Format(Xv + AngleCorP(1), "0.000") + "Y" + Format(Yv + AngleCorP(2), "0.000") + _
                "I" + Format(AngleCorQ(1) - XYiti_Finish(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Finish(2), "0.000"))

            swc.WriteLine("G01G40X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

            ' Unlike NagaSiage1, this routine retracts unconditionally.
            swc.WriteLine("G00Z" + Format(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Roughing to swr at Feed with DNo, stepping by Pitch down to RoughH below Zv. Herical 1 ramps
    ''' on each lap; other values run a full plunge, entry, lap and exit at each depth. Agaru only
    ''' affects the helical branch.
    ''' </summary>
    Private Sub NagaAra2(ByVal TateA As Double, ByVal YokoA As Double, _
     ByVal CornerA As Double, ByVal Agaru As Integer)

        Dim AprRt As Double
        Dim rt2 As Double = 1.41421356
        Dim TTT As Double
        Dim iaxa(6) As Integer
        Dim tanta(6) As Double
        Dim TateH, YokoH, ZCH As Double
        Dim XYiti_Rough(3), XYiti_Finish(3) As Double
        Dim AngleCorA(3), AngleCorB(3), AngleCorC(3) As Double
        Dim AngleCorD(3), AngleCorE(3), AngleCorF(3) As Double
        Dim AngleCorG(3), AngleCorH(3) As Double
        Dim AngleCorP(3), AngleCorQ(3), AngleCorR(3) As Double
        Dim AngleCorS(3), AngleCorT(3), AngleCorU(3) As Double

        Try
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            '‰ñ“]Šî€Œv‚ðZbtÃ‚É‚·‚é
            iaxa(1) = 1 : iaxa(2) = 0 : tanta(1) = Angle
            rot3dp(iaxa, tanta)

            '‰ñ“]’†SÀ•W‚ðŒ´“_‚Ö‚·‚é
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

            YokoH = TateA / 2
            TateH = YokoA / 2

            AprRt = AprR / rt2

            ' Entry starts at the end arc rather than at top-centre. XYiti_Rough sits 45 degrees
            ' round a circle of radius AprR centred at AngleCorQ, which is AprR below AngleCorA.
            XYiti_Rough(1) = CornerA - TateH + AprRt
            XYiti_Rough(2) = YokoH - AprR + AprRt
            gorot(XYiti_Rough)


            XYiti_Finish(1) = 0
            XYiti_Finish(2) = YokoH
            gorot(XYiti_Finish)


            AngleCorA(1) = CornerA - TateH
            AngleCorA(2) = YokoH
            gorot(AngleCorA)

            AngleCorD(1) = CornerA - TateH
            AngleCorD(2) = -YokoH
            gorot(AngleCorD)


            AngleCorE(1) = TateH - CornerA
            AngleCorE(2) = -YokoH
            gorot(AngleCorE)


            AngleCorH(1) = TateH - CornerA
            AngleCorH(2) = YokoH
            gorot(AngleCorH)


            ' AngleCorU is AprR above AngleCorD, and AngleCorP is offset (AprRt, -AprRt) from U,
            ' so the exit arc from D also has radius AprR and spans 45 degrees.
            AngleCorP(1) = CornerA - TateH + AprRt
            AngleCorP(2) = AprR - YokoH - AprRt
            gorot(AngleCorP)

            AngleCorQ(1) = CornerA - TateH
            AngleCorQ(2) = YokoH - AprR
            gorot(AngleCorQ)


            AngleCorR(1) = CornerA - TateH
            AngleCorR(2) = 0
            gorot(AngleCorR)

            AngleCorT(1) = TateH - CornerA
            AngleCorT(2) = 0
            gorot(AngleCorT)

            AngleCorU(1) = CornerA - TateH
            AngleCorU(2) = -YokoH + AprR
            gorot(AngleCorU)


            'Šñ‚è‘‚«Šigl‚ÍZpoint‚É‘Ž‚ÌÌ‚ð—ÎF('05/06/02)
            swr.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))

            If ZFchange > 0 Then
                ZCH = Zv + ZFchange
            Else
                ZCH = Zv
            End If

            If G01Mode = 1 Then
                swr.WriteLine("G01Z" + Format(ZCH, "0.000") + "F" + Format(ZFeed, "0"))
                swr.WriteLine("F" + Format(Feed, "0"))
            Else
                swr.WriteLine("G00Z" + Format(ZCH, "0.000"))
            End If


            ' With a positive ZFchange the descent stopped short, so this finishes it; otherwise
            ' the tool is already at Zv.
            If ZFchange > 0 Then
                swr.WriteLine("G01Z" + Format(Zv, "0.000"))
            End If

            ' TTT is the depth below Zv of the current pass, starting one Pitch down.
            TTT = Pitch


            If Herical = 1 Then

                ' The tool moves from the centre to the end-arc centre R, where compensation is
                ' switched on and later off.
                swr.WriteLine("G01X" + Format(Xv + AngleCorR(1), "0.000") + _
         "Y" + Format(Yv + AngleCorR(2), "0.000"))

                swr.WriteLine("G01G41" + "X" + Format(Xv + XYiti_Rough(1), "0.000") + _
                 "Y" + Format(Yv + XYiti_Rough(2), "0.000") + "D" + Format(DNo, "0"))


                swr.WriteLine("G03X" + Format(Xv + AngleCorA(1), "0.000") + "Y" + Format(Yv + AngleCorA(2), "0.000") + _
                    "I" + Format(AngleCorQ(1) - XYiti_Rough(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Rough(2), "0.000"))


                ' Each lap descends to Zv - TTT on the A-to-D arc, then cuts the bottom side, the
                ' other end arc and the top side at that depth.
                Do While TTT <= RoughH

                    swr.WriteLine("(--- Z " + Format(Zv - TTT, "0.000") + " ---)")

                    swr.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + _
                     "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                     "Z" + Format(Zv - TTT, "0.000") + _
                     "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + _
                     "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

                    swr.WriteLine("G01X" + Format(Xv + AngleCorE(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorE(2), "0.000"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorH(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorH(2), "0.000") + _
                        "I" + Format(AngleCorT(1) - AngleCorE(1), "0.000") + _
                        "J" + Format(AngleCorT(2) - AngleCorE(2), "0.000"))


                    swr.WriteLine("G01X" + Format(Xv + AngleCorA(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorA(2), "0.000"))


                    ' Depth grows by Pitch while more than Pitch remains; a shorter last step is
                    ' clamped to RoughH, and a pass exactly at RoughH steps past it to end the
                    ' loop. RoughH 2.5 with Pitch 1 gives depths 1, 2 and 2.5. A Pitch above
                    ' RoughH gives no pass, and the loop ends only for a positive Pitch.
                    If RoughH - TTT > Pitch Then
                        TTT = TTT + Pitch
                    ElseIf RoughH = TTT Then
                        TTT = TTT + Pitch
                    Else
                        TTT = RoughH
                    End If
                Loop

                ' A final flat A-to-D arc at full depth cuts the half-lap that the last ramp left
                ' sloping.
                swr.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                        "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + _
                        "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

                ' Agaru 1 lifts to Zv at D before the exit arc; otherwise the exit runs at the
                ' final depth.
                If Agaru = 1 Then
                    swr.WriteLine("G01Z" + Format(Zv, "0.000"))
                End If


                swr.WriteLine("G03X" + Format(Xv + AngleCorP(1), "0.000") + _
                     "Y" + Format(Yv + AngleCorP(2), "0.000") + _
                     "I" + Format(AngleCorU(1) - AngleCorD(1), "0.000") + _
                     "J" + Format(AngleCorU(2) - AngleCorD(2), "0.000"))

                ' Compensation is cancelled at R, not at the slot centre.
                swr.WriteLine("G01G40X" + Format(Xv + AngleCorR(1), "0.000") + _
                         "Y" + Format(Yv + AngleCorR(2), "0.000"))


            Else

                swr.WriteLine("G01X" + Format(Xv + AngleCorR(1), "0.000") + _
         "Y" + Format(Yv + AngleCorR(2), "0.000"))


                ' Each depth runs a complete cycle: plunge at R, compensated entry, a full lap
                ' plus a repeated A-to-D arc, the exit arc, and cancellation back at R.
                Do While TTT <= RoughH

                    swr.WriteLine("G01Z" + Format(Zv - TTT, "0.000"))

                    swr.WriteLine("G01G41" + "X" + Format(Xv + XYiti_Rough(1), "0.000") + _
                             "Y" + Format(Yv + XYiti_Rough(2), "0.000") + "D" + Format(DNo, "0"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorA(1), "0.000") + "Y" + Format(Yv + AngleCorA(2), "0.000") + _
                        "I" + Format(AngleCorQ(1) - XYiti_Rough(1), "0.000") + "J" + Format(AngleCorQ(2) - XYiti_Rough(2), "0.000"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + _
                         "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                         "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + _
                         "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

                    swr.WriteLine("G01X" + Format(Xv + AngleCorE(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorE(2), "0.000"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorH(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorH(2), "0.000") + _
                        "I" + Format(AngleCorT(1) - AngleCorE(1), "0.000") + _
                        "J" + Format(AngleCorT(2) - AngleCorE(2), "0.000"))

                    swr.WriteLine("G01X" + Format(Xv + AngleCorA(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorA(2), "0.000"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorD(1), "0.000") + _
                         "Y" + Format(Yv + AngleCorD(2), "0.000") + _
                         "I" + Format(AngleCorR(1) - AngleCorA(1), "0.000") + _
                         "J" + Format(AngleCorR(2) - AngleCorA(2), "0.000"))

                    swr.WriteLine("G03X" + Format(Xv + AngleCorP(1), "0.000") + _
                         "Y" + Format(Yv + AngleCorP(2), "0.000") + _
                         "I" + Format(AngleCorU(1) - AngleCorD(1), "0.000") + _
                         "J" + Format(AngleCorU(2) - AngleCorD(2), "0.000"))

                    swr.WriteLine("G01G40X" + Format(Xv + AngleCorR(1), "0.000") + _
                        "Y" + Format(Yv + AngleCorR(2), "0.000"))

                    ' The depth stepping matches the helical branch, including the extra step that
                    ' ends the loop after RoughH.
                    If RoughH - TTT > Pitch Then
                        TTT = TTT + Pitch
                    ElseIf RoughH = TTT Then
                        TTT = TTT + Pitch
                    Else
                        TTT = RoughH
                    End If
                Loop

            End If


            ' A single retract to RapidZ follows all passes; between depths the tool moves down
            ' without lifting.
            swr.WriteLine("G00Z" + Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' An exception shows its message and ends the routine, leaving any lines already
            ' written in swr.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
