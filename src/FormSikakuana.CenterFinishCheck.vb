' Generates G-code for a rounded-rectangle contour centred at (Xv, Yv). SikakuSiage1 writes a
' finishing pass to swf, and SikakuCheck1 writes a single check lap to swc. Both clamp the
' approach radius, call rot3dp with Angle, and only then pass every contour point through gorot,
' so that order must hold before any point is built. The tool enters on a counterclockwise arc
' that ends tangent at the top edge's midpoint, circles the edges and corner fillets
' counterclockwise under G41, and leaves on a mirrored arc before G40 returns it to the centre.
' Position, depths, feeds and offset numbers all come from shared fields.
Partial Public Class FormSikakuana

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TateA is the full Y size, YokoA the full X size, CornerA the fillet radius and KaisuA the
    ''' lap count; Zflag decides whether the tool is positioned and plunged first and whether it
    ''' retracts at the end.
    ''' </summary>
    Private Sub SikakuSiage1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)

        Dim i As Integer
        Dim DCD, arc As Double
        Dim MSM, MSM2 As Double
        Dim ZA As Double
        Dim Num(6) As Integer
        Dim Val(6) As Double
        Dim Zv2, ZF2 As Double
        Dim OXY1(3) As Double
        Dim OXY2(3) As Double
        Dim OXY3(3) As Double
        Dim OXY4(3) As Double
        Dim OXY5(3) As Double
        Dim OXY6(3) As Double
        Dim OXY7(3) As Double
        Dim OXY8(3) As Double
        Dim OXY9(3) As Double
        Dim OXY10(3) As Double
        Dim OXY11(3) As Double
        Dim OXY12(3) As Double
        Dim OXY13(3) As Double
        Dim OXY14(3) As Double
        Dim OXY17(3) As Double
        Dim OXY18(3) As Double
        ' DCD approximates the square root of 2, so AprR / DCD gives the equal X and Y offsets of
        ' the point 45 degrees round the approach arc from its centre.
        DCD = 1.41421356
        Try

            ' The approach radius is the corner radius less MinusRr, never below CutR; CornerA 5,
            ' MinusRr 1, CutR 3 gives 4, while CornerA 3 gives 2, raised to 3.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            ' rot3dp is set up from Angle before any gorot call, so every point sees the same
            ' setting.
            Num(1) = 1
            Num(2) = 0
            Val(1) = Angle
            Call rot3dp(Num, Val)
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0
            ' Points are relative to the pocket centre and Xv/Yv are added only on output; with
            ' TateA 40, YokoA 60 and AprR 4, MSM is 20, MSM2 is 30, arc is about 2.828, and OXY1 =
            ' (2.828, 18.828) lies exactly 4 from the arc centre (0, 16).
            MSM = TateA / 2 : MSM2 = YokoA / 2 : arc = AprR / DCD
            OXY1(1) = arc
            OXY1(2) = MSM - AprR + arc
            Call gorot(OXY1)

            OXY2(1) = 0.0#
            OXY2(2) = MSM
            Call gorot(OXY2)

            ' OXY3 through OXY13 are where each straight edge meets a fillet; with CornerA 5, OXY3
            ' = (-25, 20) and OXY4 = (-30, 15).
            OXY3(1) = CornerA - MSM2
            OXY3(2) = MSM
            Call gorot(OXY3)

            OXY4(1) = -MSM2
            OXY4(2) = MSM - CornerA
            Call gorot(OXY4)

            OXY5(1) = -MSM2
            OXY5(2) = CornerA - MSM
            Call gorot(OXY5)

            OXY6(1) = CornerA - MSM2
            OXY6(2) = -MSM
            Call gorot(OXY6)

            OXY7(1) = MSM2 - CornerA
            OXY7(2) = -MSM
            Call gorot(OXY7)


            OXY8(1) = MSM2
            OXY8(2) = CornerA - MSM

            Call gorot(OXY8)

            OXY12(1) = MSM2
            OXY12(2) = MSM - CornerA
            Call gorot(OXY12)

            OXY13(1) = MSM2 - CornerA
            OXY13(2) = MSM
            Call gorot(OXY13)

            ' OXY14 mirrors OXY1 across the Y axis, so the exit arc continues counterclockwise
            ' from the top midpoint about the same centre.
            OXY14(1) = -arc
            OXY14(2) = MSM - AprR + arc
            Call gorot(OXY14)


            ' OXY9 is the centre of both lead arcs; OXY10, OXY11, OXY17 and OXY18 are the fillet
            ' centres, each CornerA in from two sides, and every I/J is a centre minus its arc's
            ' start.
            OXY9(1) = 0.0#
            OXY9(2) = MSM - AprR
            Call gorot(OXY9)

            OXY10(1) = CornerA - MSM2
            OXY10(2) = MSM - CornerA
            Call gorot(OXY10)

            OXY11(1) = CornerA - MSM2
            OXY11(2) = CornerA - MSM
            Call gorot(OXY11)

            OXY17(1) = MSM2 - CornerA
            OXY17(2) = CornerA - MSM
            Call gorot(OXY17)

            OXY18(1) = MSM2 - CornerA
            OXY18(2) = MSM - CornerA
            Call gorot(OXY18)

            ' ZF2 is shallower than the finish depth Zv2 only when RoughH is less than FinishH.
            Zv2 = Zv - FinishH
            ZF2 = Zv - RoughH

            ' Zflag 0 or 1 positions and plunges; 2 or 3 keeps the current Z and only feeds to the
            ' centre in XY.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv, "0.000") & "" & "Y" & Format(Yv, "0.000"))
                ' A positive ZFchange stops the approach that far above Zv, otherwise the approach
                ' goes to Zv.
                If ZFchange > 0 Then
                    ZA = Zv + ZFchange
                Else
                    ZA = Zv
                End If
                ' In G01Mode 1 the plunge feeds at ZFeed and then Feed2 is set as the modal
                ' cutting feed.
                If G01Mode = 1 Then
                    swf.WriteLine("G01Z" & Format(ZA, "0.000") & "F" & Format(ZFeed, "0"))
                    swf.WriteLine("F" & Format(Feed2, "0"))
                Else
                    swf.WriteLine("G00Z" & Format(ZA, "0.000"))
                End If
                ' The plunge goes to the shallower of the two depths; any remaining drop is taken
                ' by the compensated lead-in move.
                If ZF2 > Zv2 Then
                    swf.WriteLine("G01Z" & Format(ZF2, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format(Zv2, "0.000"))
                End If
            Else
                swf.WriteLine("G01X" & Format(Xv, "0.000") & "" & "Y" & Format(Yv, "0.000"))
            End If
            ' When a drop remains, the G41 lead-in also carries Z down to Zv2, so the last descent
            ' happens while moving onto the approach arc.
            If Zflag < 2 And ZF2 > Zv2 Then
                swf.WriteLine("G01G41X" & Format((Xv + OXY1(1)), "0.000") & "Y" & Format((Yv + OXY1(2)), "0.000") & "Z" & Format(Zv2, "0.000") & "D" & Format(DNo2, "0"))
            Else
                swf.WriteLine("G01G41X" & Format((Xv + OXY1(1)), "0.000") & "Y" & Format((Yv + OXY1(2)), "0.000") & "D" & Format(DNo2, "0"))
            End If
            ' The entry arc sweeps from 45 to 90 degrees about OXY9 and ends tangent to the top
            ' edge at its midpoint.
            swf.WriteLine("G03X" & Format((Xv + OXY2(1)), "0.000") & "Y" & Format((Yv + OXY2(2)), "0.000") & "I" & Format((OXY9(1) - OXY1(1)), "0.000") & "J" & Format((OXY9(2) - OXY1(2)), "0.000"))
            ' Each lap starts and ends at OXY2, so laps chain; a KaisuA of 0 or less skips them,
            ' and the exit arc then starts where the entry arc ended.
            For i = 1 To KaisuA
                swf.WriteLine("G01X" & Format((Xv + OXY3(1)), "0.000") & "Y" & Format((Yv + OXY3(2)), "0.000"))
                swf.WriteLine("G03X" & Format((Xv + OXY4(1)), "0.000") & "Y" & Format((Yv + OXY4(2)), "0.000") & "I" & Format((OXY10(1) - OXY3(1)), "0.000") & "J" & Format((OXY10(2) - OXY3(2)), "0.000"))
                swf.WriteLine("G01X" & Format((Xv + OXY5(1)), "0.000") & "Y" & Format((Yv + OXY5(2)), "0.000"))
                swf.WriteLine("G03X" & Format((Xv + OXY6(1)), "0.000") & "Y" & Format((Yv + OXY6(2)), "0.000") & "I" & Format((OXY11(1) - OXY5(1)), "0.000") & "J" & Format((OXY11(2) - OXY5(2)), "0.000"))
                swf.WriteLine("G01X" & Format((Xv + OXY7(1)), "0.000") & "Y" & Format((Yv + OXY7(2)), "0.000"))
                swf.WriteLine("G03X" & Format((Xv + OXY8(1)), "0.000") & "Y" & Format((Yv + OXY8(2)), "0.000") & "I" & Format((OXY17(1) - OXY7(1)), "0.000") & "J" & Format((OXY17(2) - OXY7(2)), "0.000"))
                swf.WriteLine("G01X" & Format((Xv + OXY12(1)), "0.000") & "Y" & Format((Yv + OXY12(2)), "0.000"))
                swf.WriteLine("G03X" & Format((Xv + OXY13(1)), "0.000") & "Y" & Format((Yv + OXY13(2)), "0.000") & "I" & Format((OXY18(1) - OXY12(1)), "0.000") & "J" & Format((OXY18(2) - OXY12(2)), "0.000"))
                swf.WriteLine("G01X" & Format((Xv + OXY2(1)), "0.000") & "Y" & Format((Yv + OXY2(2)), "0.000"))
            Next i
            ' The exit arc sweeps from 90 to 135 degrees about OXY9, after which G40 cancels
            ' compensation on the straight move back to the centre.
            swf.WriteLine("G03X" & Format((Xv + OXY14(1)), "0.000") & "Y" & Format((Yv + OXY14(2)), "0.000") & "I" & Format((OXY9(1) - OXY2(1)), "0.000") & "J" & Format((OXY9(2) - OXY2(2)), "0.000"))
            swf.WriteLine("G01G40" & "X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            ' Only Zflag 0 or 3 retracts to RapidZ; 1 and 2 leave the tool at depth.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00" & "Z" & Format(RapidZ, "0.000"))
            End If

        Catch ex As Exception
            ' Any exception is shown in a message box; lines already written stay in swf, and no
            ' retract is added after the fault.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Traces the same contour once into swc at depth Zv, using DNo and Feed, and always retracts;
    ''' here OXY12 is the lead-arc centre, OXY13 to OXY16 are the fillet centres, OXY9 and OXY10 end
    ''' the right edge, and OXY11 is the exit point.
    ''' </summary>
    Private Sub SikakuCheck1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double)

        Dim DCD, arc As Double
        Dim MSM, MSM2 As Double
        Dim ZA As Double
        Dim Num(6) As Integer
        Dim Val(6) As Double
        Dim OXY1(3) As Double
        Dim OXY2(3) As Double
        Dim OXY3(3) As Double
        Dim OXY4(3) As Double
        Dim OXY5(3) As Double
        Dim OXY6(3) As Double
        Dim OXY7(3) As Double
        Dim OXY8(3) As Double
        Dim OXY9(3) As Double
        Dim OXY10(3) As Double
        Dim OXY11(3) As Double
        Dim OXY12(3) As Double
        Dim OXY13(3) As Double
        Dim OXY14(3) As Double
        Dim OXY15(3) As Double
        Dim OXY16(3) As Double
        DCD = 1.41421356
        Try

            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            Num(1) = 1
            Num(2) = 0
            Val(1) = Angle
            Call rot3dp(Num, Val)
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0
            MSM = TateA / 2 : MSM2 = YokoA / 2 : arc = AprR / DCD
            OXY1(1) = arc

            OXY1(2) = MSM - AprR + arc
            Call gorot(OXY1)

            OXY2(1) = 0.0#
            OXY2(2) = MSM
            Call gorot(OXY2)
            OXY3(1) = CornerA - MSM2
            OXY3(2) = MSM
            Call gorot(OXY3)
            OXY4(1) = -MSM2
            OXY4(2) = MSM - CornerA
            Call gorot(OXY4)
            OXY5(1) = -MSM2
            OXY5(2) = CornerA - MSM
            Call gorot(OXY5)
            OXY6(1) = CornerA - MSM2
            OXY6(2) = -MSM
            Call gorot(OXY6)
            OXY7(1) = MSM2 - CornerA
            OXY7(2) = -MSM
            Call gorot(OXY7)
            OXY8(1) = MSM2
            OXY8(2) = CornerA - MSM
            Call gorot(OXY8)
            OXY9(1) = MSM2
            OXY9(2) = MSM - CornerA
            Call gorot(OXY9)
            OXY10(1) = MSM2 - CornerA
            OXY10(2) = MSM
            Call gorot(OXY10)
            OXY11(1) = -arc
            OXY11(2) = MSM - AprR + arc
            Call gorot(OXY11)

            OXY12(1) = 0.0#
            OXY12(2) = MSM - AprR
            Call gorot(OXY12)
            OXY13(1) = CornerA - MSM2
            OXY13(2) = MSM - CornerA
            Call gorot(OXY13)
            OXY14(1) = CornerA - MSM2
            OXY14(2) = CornerA - MSM
            Call gorot(OXY14)
            OXY15(1) = MSM2 - CornerA
            OXY15(2) = CornerA - MSM
            Call gorot(OXY15)
            OXY16(1) = MSM2 - CornerA
            OXY16(2) = MSM - CornerA
            Call gorot(OXY16)

            ' Unlike the finishing pass, this one has no Zflag, so it always positions over the
            ' centre and plunges.
            swc.WriteLine("G00X" & Format(Xv, "0.000") & "" & "Y" & Format(Yv, "0.000"))
            If ZFchange > 0 Then
                ZA = Zv + ZFchange
            Else
                ZA = Zv
            End If
            If G01Mode = 1 Then
                swc.WriteLine("G01Z" & Format(ZA, "0.000") & "F" & Format(ZFeed, "0"))
                swc.WriteLine("F" & Format(Feed, "0"))
            Else
                swc.WriteLine("G00Z" & Format(ZA, "0.000"))
            End If

            ' The check runs at Zv itself, with no FinishH or RoughH offset.
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            ' M01 is an optional stop and M03 starts the spindle clockwise, both before the
            ' lead-in.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01G41X" & Format((Xv + OXY1(1)), "0.000") & "Y" & Format((Yv + OXY1(2)), "0.000") & "D" & Format(DNo, "0"))
            swc.WriteLine("G03X" & Format((Xv + OXY2(1)), "0.000") & "Y" & Format((Yv + OXY2(2)), "0.000") & "I" & Format((OXY12(1) - OXY1(1)), "0.000") & "J" & Format((OXY12(2) - OXY1(2)), "0.000"))
            swc.WriteLine("G01X" & Format((Xv + OXY3(1)), "0.000") & "Y" & Format((Yv + OXY3(2)), "0.000"))
            swc.WriteLine("G03X" & Format((Xv + OXY4(1)), "0.000") & "Y" & Format((Yv + OXY4(2)), "0.000") & "I" & Format((OXY13(1) - OXY3(1)), "0.000") & "J" & Format((OXY13(2) - OXY3(2)), "0.000"))
            swc.WriteLine("G01X" & Format((Xv + OXY5(1)), "0.000") & "Y" & Format((Yv + OXY5(2)), "0.000"))
            swc.WriteLine("G03X" & Format((Xv + OXY6(1)), "0.000") & "Y" & Format((Yv + OXY6(2)), "0.000") & "I" & Format((OXY14(1) - OXY5(1)), "0.000") & "J" & Format((OXY14(2) - OXY5(2)), "0.000"))
            swc.WriteLine("G01X" & Format((Xv + OXY7(1)), "0.000") & "Y" & Format((Yv + OXY7(2)), "0.000"))
            swc.WriteLine("G03X" & Format((Xv + OXY8(1)), "0.000") & "Y" & Format((Yv + OXY8(2)), "0.000") & "I" & Format((OXY15(1) - OXY7(1)), "0.000") & "J" & Format((OXY15(2) - OXY7(2)), "0.000"))
            swc.WriteLine("G01X" & Format((Xv + OXY9(1)), "0.000") & "Y" & Format((Yv + OXY9(2)), "0.000"))
            swc.WriteLine("G03X" & Format((Xv + OXY10(1)), "0.000") & "Y" & Format((Yv + OXY10(2)), "0.000") & "I" & Format((OXY16(1) - OXY9(1)), "0.000") & "J" & Format((OXY16(2) - OXY9(2)), "0.000"))
            swc.WriteLine("G01X" & Format((Xv + OXY2(1)), "0.000") & "Y" & Format((Yv + OXY2(2)), "0.000"))
            swc.WriteLine("G03X" & Format((Xv + OXY11(1)), "0.000") & "Y" & Format((Yv + OXY11(2)), "0.000") & "I" & Format((OXY12(1) - OXY2(1)), "0.000") & "J" & Format((OXY12(2) - OXY2(2)), "0.000"))
            swc.WriteLine("G01" & "G40" & "X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            ' The retract is unconditional here, so each check lap ends at RapidZ.
            swc.WriteLine("G00" & "Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
