' Writes G-code for a rectangular pocket with rounded corners: a finishing toolpath to swf and a
' one-lap check pass to swc. Both routines clamp the shared approach radius AprR, set up a
' rotation by Angle through rot3dp, and pass every contour point through gorot. Every move is then
' offset by the pocket centre Xv, Yv. The path leaves the centre under G41 compensation and takes
' a G03 approach arc up to the top-edge midpoint, circles the contour with G03 corner arcs, then
' leaves on a mirrored arc before G40 returns to the centre.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finishing pass. KaisuA sets how many full laps run between the entry and exit arcs; with
    ''' zero or fewer laps the exit arc follows the entry arc directly, since both meet at PNR1.
    ''' Zflag below 2 comes down from above, while 2 or more feeds sideways to the centre at the
    ''' current depth.
    ''' </summary>
    Private Sub SikakuSiage1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)

        Const RadSQ2 As Double = 1.41421356
        Dim Nn As Integer
        Dim R As Double
        Dim TS(6) As Integer
        Dim TBC(6) As Double
        Dim TH, TW, RcH, Z1, Z2 As Double
        Dim PN(3), PNR1(3), PNR2(3), PNC1(3), PNC2(3), PNC3(3), PNC4(3) As Double
        Dim PNC5(3), PNC6(3), PNC7(3), PNL1(3), PNL2(3), PNLA1(3) As Double
        Dim PNLA2(3), PNLA3(3), PNLA4(3) As Double

        Try

            ' AprR is a form field, so this value is visible to other code. It is the corner
            ' radius less MinusRr, never below CutR; for example, CornerA 5 and MinusRr 1 give 4.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            ' rot3dp is primed with Angle and bxy is zeroed before any gorot call; the points
            ' below are built with the pocket centre at the origin.
            TS(1) = 1 : TS(2) = 0 : TBC(1) = Angle
            rot3dp(TS, TBC)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0

            TH = TateA / 2
            TW = YokoA / 2
            ' R is AprR divided by the square root of two, so the offset (R, R) from the approach
            ' centre lies on the approach circle at 45 degrees; AprR 4 gives R ≈ 2.828.
            R = AprR / RadSQ2
            ' The approach centre is PNL2 at (0, TH - AprR), so that circle touches the top edge
            ' at PNR1. With TateA 40 and AprR 4, PN is (2.828, 18.828) and the centre is (0, 16).
            PN(1) = R : PN(2) = TH - AprR + R   '開始位置 rd=0
            gorot(PN)
            PNR1(1) = 0 : PNR1(2) = TH   '半円の上点
            gorot(PNR1)
            PNR2(1) = CornerA - TW : PNR2(2) = TH    '直線と半円の接点
            gorot(PNR2)
            ' Each corner arc runs between two of these edge points around an LA centre inset by
            ' CornerA from both edges; the top-left one goes from PNR2 to PNC1 around PNLA1.
            PNC1(1) = -TW : PNC1(2) = TH - CornerA   '"C1"
            gorot(PNC1)
            PNC2(1) = -TW : PNC2(2) = CornerA - TH   '"C2"
            gorot(PNC2)
            PNC3(1) = CornerA - TW : PNC3(2) = -TH   '"C3"
            gorot(PNC3)
            PNC4(1) = TW - CornerA : PNC4(2) = -TH   '"C4"
            gorot(PNC4)
            PNC5(1) = TW : PNC5(2) = CornerA - TH   '"C5"
            gorot(PNC5)
            PNC6(1) = TW : PNC6(2) = TH - CornerA   '"C6"
            gorot(PNC6)
            PNC7(1) = TW - CornerA : PNC7(2) = TH   '"C7"
            gorot(PNC7)
            ' The exit point mirrors PN across the Y axis, so the leaving arc ends at 45 degrees
            ' on the left of the same approach centre.
            PNL1(1) = -R : PNL1(2) = TH - AprR + R   '-rd=180
            gorot(PNL1)
            PNL2(1) = 0 : PNL2(2) = TH - AprR   '左側の上点
            gorot(PNL2)
            PNLA1(1) = CornerA - TW : PNLA1(2) = TH - CornerA   '"LA1"
            gorot(PNLA1)
            PNLA2(1) = CornerA - TW : PNLA2(2) = CornerA - TH   '"LA2"
            gorot(PNLA2)
            PNLA3(1) = TW - CornerA : PNLA3(2) = CornerA - TH   '"LA3"
            gorot(PNLA3)
            PNLA4(1) = TW - CornerA : PNLA4(2) = TH - CornerA    '"LA4"
            gorot(PNLA4)

            ' Z1 is the finish depth and Z2 the rough depth, both measured down from Zv.
            Z1 = Zv - FinishH
            Z2 = Zv - RoughH

            ' Below 2: rapid over the centre, rapid to RcH (raised by ZFchange only when it is
            ' positive), then feed to the higher of Z2 and Z1. For Zv 0, RoughH 2 and FinishH 5,
            ' Z2 is -2 and Z1 is -5, so the feed stops at -2.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                If ZFchange > 0.0# Then
                    RcH = Zv + ZFchange
                Else
                    RcH = Zv
                End If
                swf.WriteLine("G00Z" & Format(RcH, "0.000"))
                If Z2 > Z1 Then
                    swf.WriteLine("G01Z" & Format(Z2, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format(Z1, "0.000"))
                End If
            Else
                swf.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            End If
            ' After stopping at Z2 above Z1, the compensated entry move ramps the rest of the way
            ' to Z1 while travelling to PN; in every other case it carries no Z word.
            If Zflag < 2 And Z2 > Z1 Then
                swf.WriteLine("G01G41X" & Format(Xv + PN(1), "0.000") & "Y" & Format(Yv + PN(2), "0.000") & "Z" & Format(Z1, "0.000") & "D" & Format(DNo2, "0"))  '開始 11/20
            Else
                swf.WriteLine("G01G41X" & Format(Xv + PN(1), "0.000") & "Y" & Format(Yv + PN(2), "0.000") & "D" & Format(DNo2, "0"))  '開始 11/20
            End If
            swf.WriteLine("G03X" & Format(Xv + PNR1(1), "0.000") & "Y" & Format(Yv + PNR1(2), "0.000") & "I" & Format(PNL2(1) - PN(1), "0.000") & "J" & Format(PNL2(2) - PN(2), "0.000"))

            ' Each lap starts and ends at PNR1 and runs left along the top, down the left side,
            ' right along the bottom and up the right side, so laps chain without extra moves.
            For Nn = 1 To KaisuA
                swf.WriteLine("G01X" & Format(Xv + PNR2(1), "0.000") & "Y" & Format(Yv + PNR2(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + PNC1(1), "0.000") & "Y" & Format(Yv + PNC1(2), "0.000") & "I" & Format(PNLA1(1) - PNR2(1), "0.000") & "J" & Format(PNLA1(2) - PNR2(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + PNC2(1), "0.000") & "Y" & Format(Yv + PNC2(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + PNC3(1), "0.000") & "Y" & Format(Yv + PNC3(2), "0.000") & "I" & Format(PNLA2(1) - PNC2(1), "0.000") & "J" & Format(PNLA2(2) - PNC2(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + PNC4(1), "0.000") & "Y" & Format(Yv + PNC4(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + PNC5(1), "0.000") & "Y" & Format(Yv + PNC5(2), "0.000") & "I" & Format(PNLA3(1) - PNC4(1), "0.000") & "J" & Format(PNLA3(2) - PNC4(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + PNC6(1), "0.000") & "Y" & Format(Yv + PNC6(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + PNC7(1), "0.000") & "Y" & Format(Yv + PNC7(2), "0.000") & "I" & Format(PNLA4(1) - PNC6(1), "0.000") & "J" & Format(PNLA4(2) - PNC6(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + PNR1(1), "0.000") & "Y" & Format(Yv + PNR1(2), "0.000"))
            Next

            ' The exit arc continues around PNL2 from PNR1 to PNL1, and G40 cancels compensation
            ' on the straight move back to the centre.
            swf.WriteLine("G03X" & Format(Xv + PNL1(1), "0.000") & "Y" & Format(Yv + PNL1(2), "0.000") & "I" & Format(PNL2(1) - PNR1(1), "0.000") & "J" & Format(PNL2(2) - PNR1(2), "0.000"))
            swf.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' Only Zflag 0 or 3 retract to RapidZ; 1 and 2 leave the tool at depth.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If

        Catch ex As Exception
            ' On an error a message box is shown, and any lines already written to swf stay in the
            ' output.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Check pass to swc with the same geometry as SikakuSiage1, but with one lap, at height Zv
    ''' rather than at cut depth, and with DNo in place of DNo2. It always starts from above and
    ''' always retracts.
    ''' </summary>
    Private Sub SikakuCheck1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double)

        Const RadSQ2 As Double = 1.41421356
        Dim R As Double
        Dim TS(6) As Integer
        Dim TBC(6) As Double
        Dim TH, TW, RcH As Double
        Dim PN(3), PNR1(3), PNR2(3), PNC1(3), PNC2(3), PNC3(3), PNC4(3) As Double
        Dim PNC5(3), PNC6(3), PNC7(3), PNL1(3), PNL2(3), PNLA1(3) As Double
        Dim PNLA2(3), PNLA3(3), PNLA4(3) As Double

        Try

            ' AprR is set exactly as in the finishing pass, so the same inputs give matching
            ' approach arcs.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            TS(1) = 1 : TS(2) = 0 : TBC(1) = Angle
            rot3dp(TS, TBC)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0

            TH = TateA / 2
            TW = YokoA / 2
            R = AprR / RadSQ2
            PN(1) = R : PN(2) = TH - AprR + R   '開始位置 rd=0
            gorot(PN)
            PNR1(1) = 0 : PNR1(2) = TH   '半円の上点
            gorot(PNR1)
            PNR2(1) = CornerA - TW : PNR2(2) = TH    '直線と半円の接点
            gorot(PNR2)
            PNC1(1) = -TW : PNC1(2) = TH - CornerA   '"C1"
            gorot(PNC1)
            PNC2(1) = -TW : PNC2(2) = CornerA - TH   '"C2"
            gorot(PNC2)
            PNC3(1) = CornerA - TW : PNC3(2) = -TH   '"C3"
            gorot(PNC3)
            PNC4(1) = TW - CornerA : PNC4(2) = -TH   '"C4"
            gorot(PNC4)
            PNC5(1) = TW : PNC5(2) = CornerA - TH   '"C5"
            gorot(PNC5)
            PNC6(1) = TW : PNC6(2) = TH - CornerA   '"C6"
            gorot(PNC6)
            PNC7(1) = TW - CornerA : PNC7(2) = TH   '"C7"
            gorot(PNC7)
            PNL1(1) = -R : PNL1(2) = TH - AprR + R   '-rd=180
            gorot(PNL1)
            PNL2(1) = 0 : PNL2(2) = TH - AprR   '左側の上点
            gorot(PNL2)
            PNLA1(1) = CornerA - TW : PNLA1(2) = TH - CornerA   '"LA1"
            gorot(PNLA1)
            PNLA2(1) = CornerA - TW : PNLA2(2) = CornerA - TH   '"LA2"
            gorot(PNLA2)
            PNLA3(1) = TW - CornerA : PNLA3(2) = CornerA - TH   '"LA3"
            gorot(PNLA3)
            PNLA4(1) = TW - CornerA : PNLA4(2) = TH - CornerA    '"LA4"
            gorot(PNLA4)


            swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            If ZFchange > 0.0# Then
                RcH = Zv + ZFchange
            Else
                RcH = Zv
            End If
            swc.WriteLine("G00Z" & Format(RcH, "0.000"))
            ' The feed stops at Zv itself, not at a cut depth. M01 then gives an optional stop and
            ' M03 starts the spindle before the contour is traced.
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")

            ' The entry, the single lap and the exit follow the finishing order, so the endpoints
            ' and I/J pairs match it.
            swc.WriteLine("G01G41X" & Format(Xv + PN(1), "0.000") & "Y" & Format(Yv + PN(2), "0.000") & "D" & Format(DNo, "0"))  '開始 11/20
            swc.WriteLine("G03X" & Format(Xv + PNR1(1), "0.000") & "Y" & Format(Yv + PNR1(2), "0.000") & "I" & Format(PNL2(1) - PN(1), "0.000") & "J" & Format(PNL2(2) - PN(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + PNR2(1), "0.000") & "Y" & Format(Yv + PNR2(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + PNC1(1), "0.000") & "Y" & Format(Yv + PNC1(2), "0.000") & "I" & Format(PNLA1(1) - PNR2(1), "0.000") & "J" & Format(PNLA1(2) - PNR2(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + PNC2(1), "0.000") & "Y" & Format(Yv + PNC2(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + PNC3(1), "0.000") & "Y" & Format(Yv + PNC3(2), "0.000") & "I" & Format(PNLA2(1) - PNC2(1), "0.000") & "J" & Format(PNLA2(2) - PNC2(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + PNC4(1), "0.000") & "Y" & Format(Yv + PNC4(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + PNC5(1), "0.000") & "Y" & Format(Yv + PNC5(2), "0.000") & "I" & Format(PNLA3(1) - PNC4(1), "0.000") & "J" & Format(PNLA3(2) - PNC4(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + PNC6(1), "0.000") & "Y" & Format(Yv + PNC6(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + PNC7(1), "0.000") & "Y" & Format(Yv + PNC7(2), "0.000") & "I" & Format(PNLA4(1) - PNC6(1), "0.000") & "J" & Format(PNLA4(2) - PNC6(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + PNR1(1), "0.000") & "Y" & Format(Yv + PNR1(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + PNL1(1), "0.000") & "Y" & Format(Yv + PNL1(2), "0.000") & "I" & Format(PNL2(1) - PNR1(1), "0.000") & "J" & Format(PNL2(2) - PNR1(2), "0.000"))
            swc.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' The retract to RapidZ is unconditional; an error instead shows a message box and
            ' leaves swc partly written.
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
