' Writes G-code for a slot with rounded ends to three output writers. NagaAra2 writes
' depth-stepped roughing to swr, NagaSiage2 writes finishing laps at one depth to swf, and
' NagaCheck2 writes a single lap at the top height Zv to swc. Each method builds the same contour
' in local coordinates centred on the slot, with half of YokoA along X and half of TateA along Y.
' It calls rot3dp with Angle, passes every point array to gorot, and writes the resulting values
' as offsets from Xv, Yv. All three recompute the shared radius AprR and read shared form fields
' for heights, feeds and offset numbers; the two button handlers choose the folder in txtDir and
' close the form.
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Roughing positions over Xv, Yv and cuts the contour once per depth step of Pitch down to
    ''' RoughH. With Herical = 1 it ramps down along the left end arc on every lap; otherwise it
    ''' plunges at the left arc centre and enters with compensation on each pass. Agaru matters only
    ''' in the ramping mode. Any exception is shown in a message box, and lines already written to
    ''' swr stay written.
    ''' </summary>
    Private Sub NagaAra2(ByVal TateA As Double, _
                   ByVal YokoA As Double, _
                   ByVal CornerA As Double, _
                   ByVal Agaru As Integer)
        ' Approximately √2. Dividing AprR by it gives equal X and Y components for a point at 45
        ' degrees on a circle of radius AprR.
        Dim Wk1 As Double = 1.41421356

        '(----- 回転して加工位置を変換する -----)
        Dim rotxyz As Integer() = New Integer(6) {}
        Dim kaku As Double() = New Double(6) {}
        Dim WkX, WkY, WkZ, Tempb As Double
        Dim Wpos1x(3), rotbase1(3), Wpos2x(3) As Double
        Dim Wpos1y(3), Wpos2y(3), Wpos3x(3) As Double
        Dim Wpos4x(3), Wpos3y(3), Wpos4y(3) As Double
        Dim Wpos5x(3), Wpos6x(3), rotbase2(3) As Double
        Dim rotbase3(3), Wpos5y(3), rotbase4(3) As Double
        Dim rotbase5(3) As Double
        Try
            '----- 荒削り補正
            AprR = CornerA - MinusRr
            ' AprR is the lead-in and lead-out arc radius: CornerA less MinusRr, but never below
            ' CutR. For example, CornerA 10 and MinusRr 3 give 7, and with CutR 8 it becomes 8.
            If AprR < CutR Then AprR = CutR
            '----- 回転の基本
            rotxyz(1) = 1 : rotxyz(2) = 0
            kaku(1) = Angle
            ' Called once with Angle in kaku(1), before any of the gorot calls that convert the
            ' points below.
            rot3dp(rotxyz, kaku)
            ' The shared bxy field is zeroed on every call before the points are converted, so no
            ' value from an earlier call carries over.
            bxy(1) = 0.0# : bxy(2) = 0.0# : bxy(3) = 0.0#
            ' WkX and WkY are the half length and half width. The left arc centre sits CornerA in
            ' from the left end, at X = CornerA - WkX, and both end arcs have radius WkY.
            WkY = TateA / 2.0# : WkX = YokoA / 2.0# : Tempb = AprR / Wk1
            ' Lead-in start: the Tempb offsets place this point at 45 degrees on the AprR circle
            ' around rotbase2. The G03 to Wpos2 is therefore an eighth of a circle that ends
            ' moving the same way the left end arc starts.
            Wpos1x(1) = CornerA - WkX + Tempb : Wpos1x(2) = WkY - AprR + Tempb : gorot(Wpos1x)
            rotbase1(1) = 0# : rotbase1(2) = WkY : gorot(rotbase1)
            ' Wpos2 and Wpos3 are the top and bottom of the left end arc, and Wpos4 and Wpos5 are
            ' the bottom and top of the right one. rotbase3 and rotbase4 are their centres on the
            ' centre line.
            Wpos2x(1) = CornerA - WkX : Wpos2x(2) = WkY : gorot(Wpos2x)
            Wpos3x(1) = CornerA - WkX : Wpos3x(2) = -WkY : gorot(Wpos3x)
            Wpos4x(1) = WkX - CornerA : Wpos4x(2) = -WkY : gorot(Wpos4x)
            Wpos5x(1) = WkX - CornerA : Wpos5x(2) = WkY : gorot(Wpos5x)
            ' Wpos6 mirrors Wpos1 below the centre line: it sits at -45 degrees on the AprR circle
            ' around rotbase5 and ends the lead-out arc from Wpos3.
            Wpos6x(1) = CornerA - WkX + Tempb : Wpos6x(2) = AprR - WkY - Tempb : gorot(Wpos6x)
            rotbase2(1) = CornerA - WkX : rotbase2(2) = WkY - AprR : gorot(rotbase2)
            rotbase3(1) = CornerA - WkX : rotbase3(2) = 0# : gorot(rotbase3)
            rotbase4(1) = WkX - CornerA : rotbase4(2) = 0# : gorot(rotbase4)
            rotbase5(1) = CornerA - WkX : rotbase5(2) = -WkY + AprR : gorot(rotbase5)
            '----- 位置決め
            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            ' The approach height is ZFchange above Zv when ZFchange is positive. For example, Zv
            ' 0 and ZFchange 2 give Z2.000, and then a G01 at the current feed descends to Zv.
            If ZFchange > 0.0# Then
                WkZ = Zv + ZFchange
            Else
                WkZ = Zv
            End If
            ' With G01Mode = 1 the approach is fed at ZFeed, and the next line makes Feed the
            ' modal cutting feed. Otherwise the approach is a rapid and no F word is written in
            ' this method.
            If G01Mode = 1 Then
                swr.WriteLine("G01Z" & Format(WkZ, "0.000") & "F" & Format(ZFeed, "0"))
                swr.WriteLine("F" & Format(Feed, "0"))
            Else
                swr.WriteLine("G00Z" & Format(WkZ, "0.000"))
            End If
            If ZFchange > 0.0# Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

            '----- 切込
            Dim CutH As Double = Pitch
#Region "Herical"
            ' Ramp mode enters the contour only once, at Zv. Each lap then descends to its new
            ' depth while cutting the left end arc (G03 with a Z word), so there is no straight
            ' plunge below Zv.
            If Herical = 1 Then
                '----- 切込量設定
                swr.WriteLine("G01X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
                swr.WriteLine("G01G41X" & Format(Xv + Wpos1x(1), "0.000") & "Y" & Format(Yv + Wpos1x(2), "0.000") & "D" & Format(DNo, "0"))
                swr.WriteLine("G03X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000") & "I" & Format(rotbase2(1) - Wpos1x(1), "0.000") & "J" & Format(rotbase2(2) - Wpos1x(2), "0.000"))
                ' CutH starts at one Pitch. If RoughH is below Pitch, no lap is cut and the tool
                ' goes straight to the final arc and lead-out.
                Do While CutH <= RoughH
                    ' A parenthesised line is a G-code comment that labels the depth of the lap.
                    swr.WriteLine("(--- Z " & Format(Zv - CutH, "0.000") & " ---)")
                    '----- 1
                    swr.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "Z" & Format(Zv - CutH, "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
                    ' The bottom straight, the right end arc around rotbase4 and the top straight
                    ' back to Wpos2 close one lap.
                    swr.WriteLine("G01X" & Format(Xv + Wpos4x(1), "0.000") & "Y" & Format(Yv + Wpos4x(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + Wpos5x(1), "0.000") & "Y" & Format(Yv + Wpos5x(2), "0.000") & "I" & Format(rotbase4(1) - Wpos4x(1), "0.000") & "J" & Format(rotbase4(2) - Wpos4x(2), "0.000"))
                    '----- 2
                    swr.WriteLine("G01X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000"))
                    ' Steps stay a full Pitch until the remainder is no more than Pitch, and then
                    ' one pass runs at exactly RoughH. For example, Pitch 2 and RoughH 5 give
                    ' depths 2, 4 and 5. The equal case adds Pitch only so the loop ends.
                    If RoughH - CutH > Pitch Then
                        CutH += Pitch
                    Else
                        If RoughH = CutH Then
                            CutH += Pitch
                        Else
                            CutH = RoughH
                        End If
                    End If
                Loop
                '----- 1 !
                swr.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
                ' The left arc just written repeats at the final depth with no Z change, so the
                ' last ramped arc is cut level. With Agaru = 1 the tool then rises to Zv before
                ' leaving; otherwise it leaves at depth.
                If Agaru = 1 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                End If
                ' The lead-out arc around rotbase5 ends at Wpos6, and G40 then cancels
                ' compensation on the move back to the left arc centre.
                swr.WriteLine("G03X" & Format(Xv + Wpos6x(1), "0.000") & "Y" & Format(Yv + Wpos6x(2), "0.000") & "I" & Format(rotbase5(1) - Wpos3x(1), "0.000") & "J" & Format(rotbase5(2) - Wpos3x(2), "0.000"))
                swr.WriteLine("G01G40X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
            Else
#End Region
                ' Step mode plunges straight down at the left arc centre on each pass, then enters
                ' with G41, runs a full lap plus the left arc again, leaves, and cancels with G40.
                ' Compensation is thus switched on and off once per depth.
                swr.WriteLine("G01X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
                Do While CutH <= RoughH
                    swr.WriteLine("G01Z" & Format(Zv - CutH, "0.000"))
                    swr.WriteLine("G01G41X" & Format(Xv + Wpos1x(1), "0.000") & "Y" & Format(Yv + Wpos1x(2), "0.000") & "D" & Format(DNo, "0"))
                    swr.WriteLine("G03X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000") & "I" & Format(rotbase2(1) - Wpos1x(1), "0.000") & "J" & Format(rotbase2(2) - Wpos1x(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
                    swr.WriteLine("G01X" & Format(Xv + Wpos4x(1), "0.000") & "Y" & Format(Yv + Wpos4x(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + Wpos5x(1), "0.000") & "Y" & Format(Yv + Wpos5x(2), "0.000") & "I" & Format(rotbase4(1) - Wpos4x(1), "0.000") & "J" & Format(rotbase4(2) - Wpos4x(2), "0.000"))

                    swr.WriteLine("G01X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000"))
                    '----- 1 !
                    swr.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + Wpos6x(1), "0.000") & "Y" & Format(Yv + Wpos6x(2), "0.000") & "I" & Format(rotbase5(1) - Wpos3x(1), "0.000") & "J" & Format(rotbase5(2) - Wpos3x(2), "0.000"))
                    swr.WriteLine("G01G40X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
                    ' Uses the same depth stepping as the ramp loop, so with Pitch 2 and RoughH 4
                    ' the passes run at 2 and 4.
                    If RoughH - CutH > Pitch Then
                        CutH += Pitch
                    Else
                        If RoughH = CutH Then
                            CutH += Pitch
                        Else
                            CutH = RoughH
                        End If
                    End If
                Loop
            End If
            ' The final rapid to RapidZ is written in both modes, unless an exception skipped it.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            ' The error is only reported; the partial program already in swr is left as written.
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Finishing cuts KaisuA laps of the same contour into swf at the single depth Zv - FinishH,
    ''' using DNo2 and Feed2. Zflag below 2 positions the tool and descends first, and Zflag 0 or 3
    ''' retracts to RapidZ at the end. So 1 stays down, 2 neither positions nor retracts, and 3 only
    ''' retracts.
    ''' </summary>
    Private Sub NagaSiage2(ByVal TateA As Double, _
                     ByVal YokoA As Double, _
                     ByVal CornerA As Double, _
                     ByVal KaisuA As Integer, _
                     ByVal Zflag As Integer)

        Dim Wk1 As Double = 1.41421356

        '(----- 回転して加工位置を変換する -----)
        Dim rotxyz As Integer() = New Integer(6) {}
        Dim kaku As Double() = New Double(6) {}
        Dim WkX, WkY, WkZ, Tempb, WkDeep, WkDeepF As Double
        Dim Wpos1x(3), rotbase1(3), Wpos2x(3) As Double
        Dim Wpos1y(3), Wpos2y(3), Wpos3x(3) As Double
        Dim Wpos4x(3), Wpos3y(3), Wpos4y(3) As Double
        Dim Wpos5x(3), Wpos6x(3), rotbase2(3) As Double
        Dim rotbase3(3), Wpos5y(3), rotbase4(3) As Double
        Dim rotbase5(3) As Double
        Try
            '----- 荒削り補正
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            '----- 回転の基本
            rotxyz(1) = 1 : rotxyz(2) = 0
            kaku(1) = Angle
            rot3dp(rotxyz, kaku)
            bxy(1) = 0.0# : bxy(2) = 0.0# : bxy(3) = 0.0#
            WkY = TateA / 2.0# : WkX = YokoA / 2.0# : Tempb = AprR / Wk1
            ' The points match NagaAra2: the lead-in sits at 45 degrees on the AprR circle, the
            ' end arcs have radius WkY, and the lead-out is mirrored below.
            Wpos1x(1) = CornerA - WkX + Tempb : Wpos1x(2) = WkY - AprR + Tempb : gorot(Wpos1x)
            rotbase1(1) = 0# : rotbase1(2) = WkY : gorot(rotbase1)
            Wpos2x(1) = CornerA - WkX : Wpos2x(2) = WkY : gorot(Wpos2x)
            Wpos3x(1) = CornerA - WkX : Wpos3x(2) = -WkY : gorot(Wpos3x)
            Wpos4x(1) = WkX - CornerA : Wpos4x(2) = -WkY : gorot(Wpos4x)
            Wpos5x(1) = WkX - CornerA : Wpos5x(2) = WkY : gorot(Wpos5x)
            Wpos6x(1) = CornerA - WkX + Tempb : Wpos6x(2) = AprR - WkY - Tempb : gorot(Wpos6x)
            rotbase2(1) = CornerA - WkX : rotbase2(2) = WkY - AprR : gorot(rotbase2)
            rotbase3(1) = CornerA - WkX : rotbase3(2) = 0# : gorot(rotbase3)
            rotbase4(1) = WkX - CornerA : rotbase4(2) = 0# : gorot(rotbase4)
            rotbase5(1) = CornerA - WkX : rotbase5(2) = -WkY + AprR : gorot(rotbase5)
            '----- 仕上げ
            WkDeep = Zv - FinishH
            WkDeepF = Zv - RoughH
            ' Positioning and descent happen only for Zflag 0 or 1.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                If ZFchange > 0.0# Then
                    WkZ = Zv + ZFchange
                Else
                    WkZ = Zv
                End If
                If G01Mode = 1 Then
                    swf.WriteLine("G01Z" & Format(WkZ, "0.000") & "F" & Format(ZFeed, "0"))
                    swf.WriteLine("F" & Format(Feed2, "0"))
                Else
                    swf.WriteLine("G00Z" & Format(WkZ, "0.000"))
                End If
                ' The straight plunge goes only to the higher of the two floors. For example, Zv
                ' 0, RoughH 5 and FinishH 5.2 give -5 and -5.2, so the tool plunges to -5.000 and
                ' the next move ramps the last 0.2.
                If WkDeepF > WkDeep Then
                    swf.WriteLine("G01Z" & Format(WkDeepF, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format(WkDeep, "0.000"))
                End If
            End If

            '----- 開始
            '-- 一回で切り込む深さ
            If Zflag < 2 And WkDeepF > WkDeep Then
                ' This ramp toward the left arc centre is taken only when this call positioned the
                ' tool and the roughing floor is above the finish floor. Otherwise the move
                ' carries no Z word.
                swf.WriteLine("G01X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000") & "Z" & Format(WkDeep, "0.000"))
            Else
                swf.WriteLine("G01X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
            End If
            ' Compensation here uses DNo2, a separate offset number from the DNo used in roughing.
            swf.WriteLine("G01G41X" & Format(Xv + Wpos1x(1), "0.000") & "Y" & Format(Yv + Wpos1x(2), "0.000") & "D" & Format(DNo2, "0"))
            swf.WriteLine("G03X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000") & "I" & Format(rotbase2(1) - Wpos1x(1), "0.000") & "J" & Format(rotbase2(2) - Wpos1x(2), "0.000"))
            '----- ラフの繰り返し
            For c As Integer = 1 To KaisuA
                '----- 1
                swf.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
                ' Each of the KaisuA laps repeats the whole contour at one depth. With KaisuA 0 or
                ' less the loop body never runs, and only the closing left arc and lead-out follow
                ' the lead-in.
                swf.WriteLine("G01X" & Format(Xv + Wpos4x(1), "0.000") & "Y" & Format(Yv + Wpos4x(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + Wpos5x(1), "0.000") & "Y" & Format(Yv + Wpos5x(2), "0.000") & "I" & Format(rotbase4(1) - Wpos4x(1), "0.000") & "J" & Format(rotbase4(2) - Wpos4x(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000"))
            Next c
            '----- 1 !
            swf.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
            swf.WriteLine("G03X" & Format(Xv + Wpos6x(1), "0.000") & "Y" & Format(Yv + Wpos6x(2), "0.000") & "I" & Format(rotbase5(1) - Wpos3x(1), "0.000") & "J" & Format(rotbase5(2) - Wpos3x(2), "0.000"))
            swf.WriteLine("G01G40X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
            ' Retracts only for Zflag 0 or 3; with 1 or 2 the tool stays at depth after the
            ' lead-out.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one lap of the same contour to swc at Zv itself rather than at any cutting depth,
    ''' using DNo and Feed. It writes M01, an optional stop, and M03, spindle on clockwise, after
    ''' reaching Zv and before any XY move, then retracts to RapidZ.
    ''' </summary>
    Private Sub NagaCheck2(ByVal TateA As Double, _
                     ByVal YokoA As Double, _
                     ByVal CornerA As Double)
        Dim Wk1 As Double = 1.41421356

        '(----- 回転して加工位置を変換する -----)
        Dim rotxyz As Integer() = New Integer(6) {}
        Dim kaku As Double() = New Double(6) {}
        Dim WkX, WkY, WkZ, Tempb As Double
        Dim Wpos1x(3), rotbase1(3), Wpos2x(3) As Double
        Dim Wpos1y(3), Wpos2y(3), Wpos3x(3) As Double
        Dim Wpos4x(3), Wpos3y(3), Wpos4y(3) As Double
        Dim Wpos5x(3), Wpos6x(3), rotbase2(3) As Double
        Dim rotbase3(3), Wpos5y(3), rotbase4(3) As Double
        Dim rotbase5(3) As Double
        Try
            '----- 荒削り補正
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            '----- 回転の基本
            rotxyz(1) = 1 : rotxyz(2) = 0
            kaku(1) = Angle
            rot3dp(rotxyz, kaku)
            bxy(1) = 0.0# : bxy(2) = 0.0# : bxy(3) = 0.0#
            WkY = TateA / 2.0# : WkX = YokoA / 2.0# : Tempb = AprR / Wk1
            ' The geometry is identical to the roughing and finishing paths, so the traced lap
            ' matches their contour at this Angle.
            Wpos1x(1) = CornerA - WkX + Tempb : Wpos1x(2) = WkY - AprR + Tempb : gorot(Wpos1x)
            rotbase1(1) = 0# : rotbase1(2) = WkY : gorot(rotbase1)
            Wpos2x(1) = CornerA - WkX : Wpos2x(2) = WkY : gorot(Wpos2x)
            Wpos3x(1) = CornerA - WkX : Wpos3x(2) = -WkY : gorot(Wpos3x)
            Wpos4x(1) = WkX - CornerA : Wpos4x(2) = -WkY : gorot(Wpos4x)
            Wpos5x(1) = WkX - CornerA : Wpos5x(2) = WkY : gorot(Wpos5x)
            Wpos6x(1) = CornerA - WkX + Tempb : Wpos6x(2) = AprR - WkY - Tempb : gorot(Wpos6x)
            rotbase2(1) = CornerA - WkX : rotbase2(2) = WkY - AprR : gorot(rotbase2)
            rotbase3(1) = CornerA - WkX : rotbase3(2) = 0# : gorot(rotbase3)
            rotbase4(1) = WkX - CornerA : rotbase4(2) = 0# : gorot(rotbase4)
            rotbase5(1) = CornerA - WkX : rotbase5(2) = -WkY + AprR : gorot(rotbase5)

            '----- 位置決め
            swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            If ZFchange > 0.0# Then
                WkZ = Zv + ZFchange
            Else
                WkZ = Zv
            End If
            If G01Mode = 1 Then
                swc.WriteLine("G01Z" & Format(WkZ, "0.000") & "F" & Format(ZFeed, "0"))
                swc.WriteLine("F" & Format(Feed, "0"))
            Else
                swc.WriteLine("G00Z" & Format(WkZ, "0.000"))
            End If
            ' Unlike roughing, this G01 to Zv is written whatever ZFchange is, even when the
            ' approach already stopped at Zv.
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
            swc.WriteLine("G01G41X" & Format(Xv + Wpos1x(1), "0.000") & "Y" & Format(Yv + Wpos1x(2), "0.000") & "D" & Format(DNo, "0"))
            swc.WriteLine("G03X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000") & "I" & Format(rotbase2(1) - Wpos1x(1), "0.000") & "J" & Format(rotbase2(2) - Wpos1x(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + Wpos4x(1), "0.000") & "Y" & Format(Yv + Wpos4x(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + Wpos5x(1), "0.000") & "Y" & Format(Yv + Wpos5x(2), "0.000") & "I" & Format(rotbase4(1) - Wpos4x(1), "0.000") & "J" & Format(rotbase4(2) - Wpos4x(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + Wpos2x(1), "0.000") & "Y" & Format(Yv + Wpos2x(2), "0.000"))
            '----- 1
            swc.WriteLine("G03X" & Format(Xv + Wpos3x(1), "0.000") & "Y" & Format(Yv + Wpos3x(2), "0.000") & "I" & Format(rotbase3(1) - Wpos2x(1), "0.000") & "J" & Format(rotbase3(2) - Wpos2x(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + Wpos6x(1), "0.000") & "Y" & Format(Yv + Wpos6x(2), "0.000") & "I" & Format(rotbase5(1) - Wpos3x(1), "0.000") & "J" & Format(rotbase5(2) - Wpos3x(2), "0.000"))
            swc.WriteLine("G01G40X" & Format(Xv + rotbase3(1), "0.000") & "Y" & Format(Yv + rotbase3(2), "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The dialog opens at the folder currently in txtDir, and the text changes only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        'ディレクトリを選択する
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes the form without writing anything.
        Me.Close()
    End Sub

End Class
