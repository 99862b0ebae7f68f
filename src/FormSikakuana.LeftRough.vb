' Generates roughing G-code for a rectangular pocket with rounded corners and writes it line by
' line to swr. SikakuAra2 first calls rot3dp with Angle and zeroes bxy. It then builds the
' lead-in, corner, side and lead-out points of the outline in a frame centred on the pocket and
' passes each one through gorot. The emitted moves are offset by Xv and Yv. Depth is cut in Pitch
' steps down to RoughH, either as a helix or as separate plunged laps, and with DeepMode it is
' split into DepthPich stages with a retract and optional dwell lines between them.
Imports Horikomi_UserMath.Calculate

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナーで生成されたコード "

    ' ZFchange用

#End Region
#Region " Main Function "

#Region " 四角穴:None "
#Region " 四角穴:荒取り用サブプロシージャ "
    ''' <summary>
    ''' The outline spans ±YokoA/2 on the first axis and ±TateA/2 on the second, with corner radius
    ''' CornerA. One lap runs from Mid1 around the corner arcs centred at Center3, Center4, Center5
    ''' and Center6, with straight sides between them, and returns to Mid1. G41 compensation with
    ''' DNo is switched on along an entry arc of radius AprR and off after an exit arc of the same
    ''' radius. Agaru is read only in the helical branches.
    ''' </summary>
    Private Sub SikakuAra2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal Agaru As Integer)
        Dim Putu As Double
        ' RR2 is √2, so Putu = AprR / RR2 is the per-axis offset of a point 45° around an arc of
        ' radius AprR.
        Dim RR2 As Double = 1.41421356
        Dim XX1(6) As Integer
        Dim AngleMM(6) As Double
        Dim zz As Double, dX As Double, dY As Double
        Dim Center1(3) As Double
        Dim Start1(3) As Double
        Dim Mid1(3) As Double
        Dim Start2(3) As Double
        Dim Mid2(3) As Double
        Dim Start3(3) As Double
        Dim Mid3(3) As Double
        Dim Start4(3) As Double
        Dim Mid4(3) As Double
        Dim End1(3) As Double
        Dim End2(3) As Double
        Dim Center2(3) As Double
        Dim Center3(3) As Double
        Dim Center4(3) As Double
        Dim Center5(3) As Double
        Dim Center6(3) As Double
        Dim Center7(3) As Double

        Try
            ''''''''' ＣＡＭ作成用座標系に移動 ''''''''''
            AprR = CornerA - MinusRr
            ' AprR is the lead-in/lead-out arc radius, and it is never smaller than CutR. For
            ' example, CornerA 5 with MinusRr 1 gives 4. CornerA 3 gives 2, which is raised to
            ' CutR if CutR is 3.
            If AprR < CutR Then
                AprR = CutR
            End If

            ' rot3dp runs once with Angle, and bxy is zeroed, before any gorot call. Every point
            ' below is therefore handled by gorot under the same setup.
            XX1(1) = 1 : XX1(2) = 0 '横倒し
            AngleMM(1) = Angle
            rot3dp(XX1, AngleMM)
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0
            ''''''''' ＣＡＭ作成用座標系に移動 ''''''''''
            dY = TateA / 2 : dX = YokoA / 2 : Putu = AprR / RR2

            '下回り
            Center1(1) = CornerA - dX + Putu '右端
            ' Start of the entry arc, 45° around Center2 at radius AprR. Example: with TateA 40,
            ' YokoA 60, CornerA 5 and AprR 4, dX = 30, dY = 20 and Putu ≈ 2.828. That gives
            ' Center2 = (-25, 16), Center1 ≈ (-22.172, 18.828) and entry I/J ≈ (-2.828, -2.828).
            Center1(2) = dY - AprR + Putu
            gorot(Center1)
            '右下R部
            Start1(1) = 0 '下端中央
            Start1(2) = dY
            gorot(Start1)
            '右下→下
            Mid1(1) = CornerA - dX  '右下端座標
            ' Mid1 is where the side at dY meets the corner arc around Center3. Every lap starts
            ' and ends here; in the example it is (-25, 20).
            Mid1(2) = dY
            gorot(Mid1)
            '左回り
            Start2(1) = -dX  '左下座標
            ' Start2 ends the first corner arc on the side at -dX, and the exit arc begins here.
            ' In the example it is (-30, 15), so the arc from Mid1 has I/J = (0, -5).
            Start2(2) = dY - CornerA
            gorot(Start2)
            Mid2(1) = -dX
            Mid2(2) = CornerA - dY
            gorot(Mid2)
            Start3(1) = CornerA - dX '左上座標
            Start3(2) = -dY
            gorot(Start3)
            Mid3(1) = dX - CornerA
            Mid3(2) = -dY
            gorot(Mid3)
            '右回り
            Start4(1) = dX               '右上座標
            Start4(2) = CornerA - dY
            gorot(Start4)
            Mid4(1) = dX
            Mid4(2) = dY - CornerA
            gorot(Mid4)
            End1(1) = dX - CornerA
            End1(2) = dY
            gorot(End1)

            '引き逃げ(ワーク面)
            '移動 
            End2(1) = AprR - dX - Putu
            ' End of the exit arc, 45° around Center7, with Center7 lying AprR inside Start2 along
            ' the first axis. The exit arc therefore leaves the side tangentially at Start2; in
            ' the example End2 ≈ (-28.828, 12.172).
            End2(2) = dY - CornerA - Putu
            gorot(End2)

            '荒取り
            '移動
            Center2(1) = CornerA - dX
            ' Center2 lies AprR from Mid1 along the second axis, so the entry arc meets the side
            ' tangentially at Mid1.
            Center2(2) = dY - AprR
            gorot(Center2)
            '角丸
            Center3(1) = CornerA - dX
            ' Center3 to Center6 are the four corner-arc centres, each CornerA in from both
            ' adjacent sides. Center3 is also the point where compensation is cancelled and where
            ' non-helical plunges happen.
            Center3(2) = dY - CornerA
            gorot(Center3)
            Center4(1) = CornerA - dX
            Center4(2) = CornerA - dY
            gorot(Center4)
            Center5(1) = dX - CornerA
            Center5(2) = CornerA - dY
            gorot(Center5)
            Center6(1) = dX - CornerA
            Center6(2) = dY - CornerA
            gorot(Center6)
            Center7(1) = AprR - dX
            Center7(2) = dY - CornerA
            gorot(Center7)

            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            ' ZMM is the height each deep stage approaches to, and DPitchMM is that stage's depth
            ' limit measured from Zv. PitchMM is the current cut depth below Zv, and it carries
            ' over from one stage to the next.
            Dim PitchMM As Double = Pitch, DPitchMM As Double = DepthPich, ZMM As Double = Zv, DM As Integer = DeepMode
            ' If the first stage already reaches RoughH, the single-stage branch is used instead.
            If DeepMode = 1 And DPitchMM >= RoughH Then
                DM = 0
            End If
            If DM = 1 Then
                ' Stage limits step by DepthPich and the last one is clamped to RoughH. With
                ' RoughH 10 and DepthPich 4, the limits are 4, 8 and 10, and the following step to
                ' 14 ends the loop.
                Do While DPitchMM <= RoughH
                    ' PitchMM is left above the old limit by the inner loop's exit step. It is
                    ' pulled back to the new limit if it overshoots, which can happen when Pitch
                    ' exceeds DepthPich.
                    If PitchMM > DPitchMM Then
                        PitchMM = DPitchMM
                    End If
                    ' When ZFchange is positive, the tool approaches to ZFchange above the target
                    ' and then feeds the rest with G01.
                    If ZFchange > 0 Then
                        zz = ZMM + ZFchange
                    Else
                        zz = ZMM
                    End If

                    ' G01Mode 1 feeds down at ZFeed and then sets Feed as the modal rate for the
                    ' cutting moves. Otherwise the approach is a rapid.
                    If G01Mode = 1 Then
                        swr.WriteLine("G01Z" & Format(zz, "0.000") & "F" & Format(ZFeed, "0"))
                        swr.WriteLine("F" & Format(Feed, "0"))
                    Else
                        swr.WriteLine("G00Z" & Format(zz, "0.000"))
                    End If

                    If ZFchange > 0 Then
                        swr.WriteLine("G01Z" & Format(ZMM, "0.000"))
                    End If

                    If Herical = 1 Then
                        swr.WriteLine("G01X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                        ' Compensation starts on the line to Center1, and the G03 that follows
                        ' arcs tangentially onto the side at Mid1.
                        swr.WriteLine("G01G41X" & Format(Xv + Center1(1), "0.000") & "Y" & Format(Yv + Center1(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000") & "I" & Format(Center2(1) - Center1(1), "0.000") & "J" & Format(Center2(2) - Center1(2), "0.000"))
                        Do While PitchMM <= DPitchMM
                            swr.WriteLine("(--- Z " & Format(Zv - PitchMM, "0.000") & " ---)")
                            ' The first corner arc of each lap also descends, making the lap a
                            ' helix. The target is Zv - PitchMM, counted from Zv rather than from
                            ' ZMM.
                            swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "Z" & Format(Zv - PitchMM, "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid2(1), "0.000") & "Y" & Format(Yv + Mid2(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + Start3(1), "0.000") & "Y" & Format(Yv + Start3(2), "0.000") & "I" & Format(Center4(1) - Mid2(1), "0.000") & "J" & Format(Center4(2) - Mid2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid3(1), "0.000") & "Y" & Format(Yv + Mid3(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + Start4(1), "0.000") & "Y" & Format(Yv + Start4(2), "0.000") & "I" & Format(Center5(1) - Mid3(1), "0.000") & "J" & Format(Center5(2) - Mid3(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid4(1), "0.000") & "Y" & Format(Yv + Mid4(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + End1(1), "0.000") & "Y" & Format(Yv + End1(2), "0.000") & "I" & Format(Center6(1) - Mid4(1), "0.000") & "J" & Format(Center6(2) - Mid4(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000"))
                            ' Step rule: add Pitch while more than Pitch remains, otherwise clamp
                            ' to the limit; once at the limit, adding Pitch ends the loop. With
                            ' limit 5 and Pitch 2, the passes are at 2, 4 and 5.
                            If DPitchMM - PitchMM > Pitch Then
                                PitchMM = PitchMM + Pitch
                            ElseIf DPitchMM = PitchMM Then
                                PitchMM = PitchMM + Pitch
                            Else
                                PitchMM = DPitchMM
                            End If
                        Loop
                        '共通項目
                        swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                        ' Agaru 1 lifts to Zv before the exit arc.
                        If Agaru = 1 Then
                            swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                        End If
                        swr.WriteLine("G03X" & Format(Xv + End2(1), "0.000") & "Y" & Format(Yv + End2(2), "0.000") & "I" & Format(Center7(1) - Start2(1), "0.000") & "J" & Format(Center7(2) - Start2(2), "0.000"))
                        ' Compensation is cancelled on the move back to Center3, the same point
                        ' the lap was approached from.
                        swr.WriteLine("G01G40X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                    Else
                        ' Non-helical mode: each depth is a separate plunge at Center3 followed by
                        ' a full compensated lap with entry and exit.
                        swr.WriteLine("G01X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                        Do While PitchMM <= DPitchMM
                            swr.WriteLine("G01Z" & Format(Zv - PitchMM, "0.000"))
                            swr.WriteLine("G01G41X" & Format(Xv + Center1(1), "0.000") & "Y" & Format(Yv + Center1(2), "0.000") & "D" & Format(DNo, "0"))
                            swr.WriteLine("G03X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000") & "I" & Format(Center2(1) - Center1(1), "0.000") & "J" & Format(Center2(2) - Center1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid2(1), "0.000") & "Y" & Format(Yv + Mid2(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + Start3(1), "0.000") & "Y" & Format(Yv + Start3(2), "0.000") & "I" & Format(Center4(1) - Mid2(1), "0.000") & "J" & Format(Center4(2) - Mid2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid3(1), "0.000") & "Y" & Format(Yv + Mid3(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + Start4(1), "0.000") & "Y" & Format(Yv + Start4(2), "0.000") & "I" & Format(Center5(1) - Mid3(1), "0.000") & "J" & Format(Center5(2) - Mid3(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid4(1), "0.000") & "Y" & Format(Yv + Mid4(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + End1(1), "0.000") & "Y" & Format(Yv + End1(2), "0.000") & "I" & Format(Center6(1) - Mid4(1), "0.000") & "J" & Format(Center6(2) - Mid4(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000"))
                            ' The corner arc from Mid1 to Start2 is cut a second time so the exit
                            ' arc starts at Start2.
                            swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + End2(1), "0.000") & "Y" & Format(Yv + End2(2), "0.000") & "I" & Format(Center7(1) - Start2(1), "0.000") & "J" & Format(Center7(2) - Start2(2), "0.000"))
                            swr.WriteLine("G01G40X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                            If DPitchMM - PitchMM > Pitch Then
                                PitchMM = PitchMM + Pitch
                            ElseIf DPitchMM = PitchMM Then
                                PitchMM = PitchMM + Pitch
                            Else
                                PitchMM = DPitchMM
                            End If
                        Loop
                    End If
                    ' Between stages only: retract to Zup above Zv or to RapidZ, and emit the
                    ' dwell lines. The final stage is lifted by the last line of the method
                    ' instead.
                    If DPitchMM < RoughH Then
                        If ZUpFlag = 1 Then
                            swr.WriteLine("G00Z" & Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        End If
                        If DwellFlag = 1 Then
                            ' The dwell block is DwellStr entries 1 to ListCount, written
                            ' unchanged.
                            For the_Cnt As Integer = 1 To ListCount
                                swr.WriteLine(DwellStr(the_Cnt))
                            Next
                        End If
                    End If
                    ' ZMM drops by a full DepthPich even when the next limit is clamped to RoughH.
                    ZMM = ZMM - DepthPich
                    If RoughH - DPitchMM > DepthPich Then
                        DPitchMM = DPitchMM + DepthPich
                    ElseIf DPitchMM = RoughH Then 'ピッチと生加工上面の差がDPitchと一致した時の処理
                        DPitchMM = DPitchMM + DepthPich
                    Else
                        DPitchMM = RoughH
                    End If
                Loop

            Else
                '設定値変更の追加修正
                If ZFchange > 0 Then
                    ' Single stage: one approach to Zv, then Pitch steps straight down to RoughH.
                    zz = Zv + ZFchange
                Else
                    zz = Zv
                End If

                If G01Mode = 1 Then
                    swr.WriteLine("G01Z" & Format(zz, "0.000") & "F" & Format(ZFeed, "0"))
                    swr.WriteLine("F" & Format(Feed, "0"))
                Else
                    swr.WriteLine("G00Z" & Format(zz, "0.000"))
                End If

                If ZFchange > 0 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                End If

                ' Cut depth restarts at one Pitch below Zv.
                PitchMM = Pitch
                If Herical = 1 Then
                    swr.WriteLine("G01X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                    swr.WriteLine("G01G41X" & Format(Xv + Center1(1), "0.000") & "Y" & Format(Yv + Center1(2), "0.000") & "D" & Format(DNo, "0"))
                    swr.WriteLine("G03X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000") & "I" & Format(Center2(1) - Center1(1), "0.000") & "J" & Format(Center2(2) - Center1(2), "0.000"))
                    Do While PitchMM <= RoughH
                        swr.WriteLine("(--- Z " & Format(Zv - PitchMM, "0.000") & " ---)")
                        swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "Z" & Format(Zv - PitchMM, "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid2(1), "0.000") & "Y" & Format(Yv + Mid2(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start3(1), "0.000") & "Y" & Format(Yv + Start3(2), "0.000") & "I" & Format(Center4(1) - Mid2(1), "0.000") & "J" & Format(Center4(2) - Mid2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid3(1), "0.000") & "Y" & Format(Yv + Mid3(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start4(1), "0.000") & "Y" & Format(Yv + Start4(2), "0.000") & "I" & Format(Center5(1) - Mid3(1), "0.000") & "J" & Format(Center5(2) - Mid3(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid4(1), "0.000") & "Y" & Format(Yv + Mid4(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + End1(1), "0.000") & "Y" & Format(Yv + End1(2), "0.000") & "I" & Format(Center6(1) - Mid4(1), "0.000") & "J" & Format(Center6(2) - Mid4(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000"))
                        ' Same step rule, with RoughH as the limit.
                        If RoughH - PitchMM > Pitch Then
                            PitchMM = PitchMM + Pitch
                        ElseIf RoughH = PitchMM Then
                            PitchMM = PitchMM + Pitch
                        Else
                            PitchMM = RoughH
                        End If
                    Loop
                    '共通項目
                    swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                    If Agaru = 1 Then
                        swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                    End If
                    swr.WriteLine("G03X" & Format(Xv + End2(1), "0.000") & "Y" & Format(Yv + End2(2), "0.000") & "I" & Format(Center7(1) - Start2(1), "0.000") & "J" & Format(Center7(2) - Start2(2), "0.000"))
                    swr.WriteLine("G01G40X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                Else
                    swr.WriteLine("G01X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                    ' A plunge, entry arc, lap, overlap arc, exit arc and G40 return are written
                    ' at every depth.
                    Do While PitchMM <= RoughH
                        swr.WriteLine("G01Z" & Format(Zv - PitchMM, "0.000"))
                        swr.WriteLine("G01G41X" & Format(Xv + Center1(1), "0.000") & "Y" & Format(Yv + Center1(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000") & "I" & Format(Center2(1) - Center1(1), "0.000") & "J" & Format(Center2(2) - Center1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid2(1), "0.000") & "Y" & Format(Yv + Mid2(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start3(1), "0.000") & "Y" & Format(Yv + Start3(2), "0.000") & "I" & Format(Center4(1) - Mid2(1), "0.000") & "J" & Format(Center4(2) - Mid2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid3(1), "0.000") & "Y" & Format(Yv + Mid3(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start4(1), "0.000") & "Y" & Format(Yv + Start4(2), "0.000") & "I" & Format(Center5(1) - Mid3(1), "0.000") & "J" & Format(Center5(2) - Mid3(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid4(1), "0.000") & "Y" & Format(Yv + Mid4(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + End1(1), "0.000") & "Y" & Format(Yv + End1(2), "0.000") & "I" & Format(Center6(1) - Mid4(1), "0.000") & "J" & Format(Center6(2) - Mid4(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + Mid1(1), "0.000") & "Y" & Format(Yv + Mid1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + Start2(1), "0.000") & "Y" & Format(Yv + Start2(2), "0.000") & "I" & Format(Center3(1) - Mid1(1), "0.000") & "J" & Format(Center3(2) - Mid1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + End2(1), "0.000") & "Y" & Format(Yv + End2(2), "0.000") & "I" & Format(Center7(1) - Start2(1), "0.000") & "J" & Format(Center7(2) - Start2(2), "0.000"))
                        swr.WriteLine("G01G40X" & Format(Xv + Center3(1), "0.000") & "Y" & Format(Yv + Center3(2), "0.000"))
                        If RoughH - PitchMM > Pitch Then
                            PitchMM = PitchMM + Pitch
                        ElseIf RoughH = PitchMM Then
                            PitchMM = PitchMM + Pitch
                        Else
                            PitchMM = RoughH
                        End If
                    Loop
                End If
            End If
            ' Final retract to RapidZ after the last cut.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            ' Any exception is shown in a message box and the rest of the code is not written,
            ' including the final retract.
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region
#End Region

#End Region


End Class
