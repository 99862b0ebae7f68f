' Generates roughing G-code for a rectangular pocket with rounded corners and writes it line by
' line to the form's shared writer swr. Each contour point is first built around a local origin,
' then passed through gorot. When output is written, the point is offset by Xv and Yv. Each lap
' starts with a tangent arc into the top edge near the top-left corner, then runs counterclockwise
' around all four rounded corners. It leaves the contour with a tangent arc off the left wall.
' Depth goes down in Pitch steps to RoughH, either in one run or, when DeepMode is 1, in batches
' of DepthPich with a retract between batches.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TateA sets the Y half-width and YokoA the X half-width. CornerA is the corner radius of the
    ''' outline. Agaru, when 1, lifts Z back to Zv before the exit arc, and only the helical paths
    ''' read it.
    ''' </summary>
    Private Sub SikakuAra2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal Agaru As Integer)
        Dim huto As Double
        Dim Root2 As Double = 1.41421356
        Dim Pitc As Double
        Dim i(6) As Integer, a(6) As Double
        Dim h As Double, w As Double, n As Double
        ' Index 1 of each point holds X and index 2 holds Y. Index 3 stays 0 and index 0 is not
        ' used.
        Dim A1(3) As Double, B1(3) As Double, C1(3) As Double, D1(3) As Double
        Dim E1(3) As Double, F1(3) As Double, G1(3) As Double
        Dim A2(3) As Double, B2(3) As Double, C2(3) As Double, D2(3) As Double
        Dim E2(3) As Double, F2(3) As Double
        Dim A3(3) As Double, B3(3) As Double, C3(3) As Double, D3(3) As Double
        Try

            ' The approach and exit arc radius is the corner radius reduced by MinusRr, but never
            ' less than CutR. With CornerA=10 and CutR=5, MinusRr=2 gives 8, while MinusRr=7 gives
            ' 3, which is raised to 5.
            AprR = CornerA - MinusRr          '開始角アール
            If AprR < CutR Then AprR = CutR

            ' rot3dp is called before any point reaches gorot below, so every point shares this
            ' one Angle setting.
            i(1) = 1 : i(2) = 0 : a(1) = Angle
            rot3dp(i, a)             '角度の回転
            bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0           '作図データの回転後の座標

            w = TateA / 2   '部品の幅
            h = YokoA / 2
            ' Moving a point by huto in both X and Y puts it AprR away at 45 degrees. For example,
            ' AprR=8 gives huto≈5.657.
            huto = AprR / Root2  '切り込み長さ
            '****************
            A1(1) = CornerA - h + huto : A1(2) = w - AprR + huto
            ' A1 sits on a circle of radius AprR around E2, at 45 degrees. C1 lies AprR straight
            ' above E2, so the G03 from A1 to C1 is a 45 degree arc that ends tangent to the top
            ' edge. With w=20, h=30, CornerA=10 and AprR=8: A1=(-14.343,17.657), E2=(-20,12),
            ' C1=(-20,20).
            gorot(A1) 'データセットした点を座標変換

            B1(1) = 0 : B1(2) = w
            gorot(B1)

            ' C1 and D1 are where the top-left corner arc meets the top and left edges. The next
            ' points do the same for the other corners, so one lap runs C1, D1, E1, F1, G1, A2,
            ' B2, C2 and back to C1, with X from -h to h and Y from -w to w.
            C1(1) = CornerA - h : C1(2) = w : gorot(C1)
            D1(1) = -h : D1(2) = w - CornerA : gorot(D1)

            E1(1) = -h : E1(2) = CornerA - w : gorot(E1)
            F1(1) = CornerA - h : F1(2) = -w : gorot(F1)

            G1(1) = h - CornerA : G1(2) = -w : gorot(G1)
            A2(1) = h : A2(2) = CornerA - w : gorot(A2)

            B2(1) = h : B2(2) = w - CornerA : gorot(B2)
            C2(1) = h - CornerA : C2(2) = w : gorot(C2)

            ' D1 lies AprR left of the exit centre D3, and D2 lies at 225 degrees from D3. The G03
            ' from D1 to D2 is therefore a 45 degree arc that leaves the left wall toward the
            ' pocket.
            D2(1) = AprR - h - huto : D2(2) = w - CornerA - huto : gorot(D2)
            E2(1) = CornerA - h : E2(2) = w - AprR : gorot(E2)

            ' F2, A3, B3 and C3 are the corner arc centres, each CornerA in from both edges. F2 is
            ' also the start point and the point where G40 cancels compensation.
            F2(1) = CornerA - h : F2(2) = w - CornerA : gorot(F2)
            A3(1) = CornerA - h : A3(2) = CornerA - w : gorot(A3)

            B3(1) = h - CornerA : B3(2) = CornerA - w : gorot(B3)
            C3(1) = h - CornerA : C3(2) = w - CornerA : gorot(C3)

            D3(1) = AprR - h : D3(2) = w - CornerA : gorot(D3)
            '*****************

            swr.WriteLine("G00" & "X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000")) '位置決め包絡移動

            Pitc = Pitch   '切り込みPITCH
            ' Each batch cuts down to the cumulative depth DepthHP below Zv.
            Dim DepthHP As Double = DepthPich  '荒加工の切り込み1バッチ量
            ' deep drops by DepthPich after each batch, so the ZFchange approach of the next batch
            ' stops above the floor already cut.
            Dim deep As Double = Zv    'zの移動量
            Dim Quadrant As Integer = DeepMode

            ' When a single batch already reaches RoughH, batching is dropped and the single-run
            ' branch is used.
            If DeepMode = 1 And DepthHP >= RoughH Then Quadrant = 0
            If Quadrant = 1 Then
                ' With Pitch=2, DepthPich=5 and RoughH=12, the batches end at depths 5, 10 and 12,
                ' and the step depths are 2, 4, 5, then 7, 9, 10, then 12.
                While DepthHP <= RoughH     'Z軸残り加工

                    ' Pitc is not reset between batches; it carries on from the previous batch.
                    ' This cap only acts when Pitch runs past the current batch depth.
                    If Pitc > DepthHP Then Pitc = DepthHP

                    ' With ZFchange set, a rapid stops ZFchange above deep and a feed move covers
                    ' the rest; otherwise the rapid goes straight to deep.
                    If ZFchange > 0 Then
                        n = deep + ZFchange
                    Else
                        n = deep
                    End If
                    swr.WriteLine("G00Z" & Format(n, "0.000"))
                    If ZFchange > 0 Then swr.WriteLine("G01Z" & Format(deep, "0.000"))

                    ' In helical mode the entry arc is cut once per batch, and each lap descends
                    ' along its first corner arc instead of plunging.
                    If Herical = 1 Then
                        'ヘリカル補正
                        swr.WriteLine("G01X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                        swr.WriteLine("G01G41X" & Format(Xv + A1(1), "0.000") & "Y" & Format(Yv + A1(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000") & "I" & Format(E2(1) - A1(1), "0.000") & "J" & Format(E2(2) - A1(2), "0.000"))
                        While Pitc <= DepthHP
                            swr.WriteLine("(--- Z " & Format(Zv - Pitc, "0.000") & " ---)")
                            ' This corner arc carries the Z move, so the tool spirals down to
                            ' Zv-Pitc while cutting the top-left corner.
                            swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "Z" & Format(Zv - Pitc, "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + E1(1), "0.000") & "Y" & Format(Yv + E1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + F1(1), "0.000") & "Y" & Format(Yv + F1(2), "0.000") & "I" & Format(A3(1) - E1(1), "0.000") & "J" & Format(A3(2) - E1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + G1(1), "0.000") & "Y" & Format(Yv + G1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + A2(1), "0.000") & "Y" & Format(Yv + A2(2), "0.000") & "I" & Format(B3(1) - G1(1), "0.000") & "J" & Format(B3(2) - G1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + B2(1), "0.000") & "Y" & Format(Yv + B2(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + C2(1), "0.000") & "Y" & Format(Yv + C2(2), "0.000") & "I" & Format(C3(1) - B2(1), "0.000") & "J" & Format(C3(2) - B2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000"))

                            ' The rule adds Pitch while more than a full step remains, otherwise
                            ' lands exactly on DepthHP. Once Pitc equals DepthHP it adds Pitch to
                            ' end the loop. With DepthHP=5 and Pitch=2 the depths are 2, 4, 5, and
                            ' then Pitc becomes 7.
                            If DepthHP - Pitc > Pitch Then Pitc = Pitc + Pitch Else If DepthHP = Pitc Then Pitc = Pitc + Pitch Else Pitc = DepthHP
                        End While
                        ' The last lap ended at C1 partway down its ramp, so this repeats the
                        ' corner arc at full depth before the exit arc.
                        swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                        If Agaru = 1 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + D2(1), "0.000") & "Y" & Format(Yv + D2(2), "0.000") & "I" & Format(D3(1) - D1(1), "0.000") & "J" & Format(D3(2) - D1(2), "0.000"))
                        swr.WriteLine("G01G40X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                    Else
                        ' Without helical mode the tool plunges straight down at F2. Every depth
                        ' then gets its own G41 entry, full lap and G40 exit.
                        swr.WriteLine("G01X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                        While Pitc <= DepthHP
                            swr.WriteLine("G01Z" & Format(Zv - Pitc, "0.000"))
                            swr.WriteLine("G01G41X" & Format(Xv + A1(1), "0.000") & "Y" & Format(Yv + A1(2), "0.000") & "D" & Format(DNo, "0"))
                            swr.WriteLine("G03X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000") & "I" & Format(E2(1) - A1(1), "0.000") & "J" & Format(E2(2) - A1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + E1(1), "0.000") & "Y" & Format(Yv + E1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + F1(1), "0.000") & "Y" & Format(Yv + F1(2), "0.000") & "I" & Format(A3(1) - E1(1), "0.000") & "J" & Format(A3(2) - E1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + G1(1), "0.000") & "Y" & Format(Yv + G1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + A2(1), "0.000") & "Y" & Format(Yv + A2(2), "0.000") & "I" & Format(B3(1) - G1(1), "0.000") & "J" & Format(B3(2) - G1(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + B2(1), "0.000") & "Y" & Format(Yv + B2(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + C2(1), "0.000") & "Y" & Format(Yv + C2(2), "0.000") & "I" & Format(C3(1) - B2(1), "0.000") & "J" & Format(C3(2) - B2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                            swr.WriteLine("G03X" & Format(Xv + D2(1), "0.000") & "Y" & Format(Yv + D2(2), "0.000") & "I" & Format(D3(1) - D1(1), "0.000") & "J" & Format(D3(2) - D1(2), "0.000"))
                            swr.WriteLine("G01G40X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                            If DepthHP - Pitc > Pitch Then Pitc = Pitc + Pitch Else If DepthHP = Pitc Then Pitc = Pitc + Pitch Else Pitc = DepthHP
                        End While
                    End If
                    ' The retract and dwell happen only between batches. After the last batch,
                    ' DepthHP equals RoughH and the final safe-Z move handles the retract.
                    If DepthHP < RoughH Then
                        If ZUpFlag = 1 Then
                            swr.WriteLine("G00Z" & Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        End If
                        ' Each stored dwell line from 1 to ListCount is written out exactly as
                        ' stored.
                        If DwellFlag = 1 Then
                            Dim ad As Integer
                            For ad = 1 To ListCount
                                swr.WriteLine(DwellStr(ad))
                            Next
                        End If

                    End If
                    deep = deep - DepthPich
                    ' DepthHP follows the same stepping rule as Pitc. It is clamped to RoughH for
                    ' the last batch, then pushed past RoughH to end the outer loop.
                    If RoughH - DepthHP > DepthPich Then DepthHP = DepthHP + DepthPich Else If DepthHP = RoughH Then DepthHP = DepthHP + DepthPich Else DepthHP = RoughH
                End While
            Else
                ' In the single run the approach starts from Zv itself, because nothing has been
                ' cut yet.
                If ZFchange > 0 Then
                    n = Zv + ZFchange
                Else
                    n = Zv
                End If
                swr.WriteLine("G00Z" & Format(n, "0.000"))
                If ZFchange > 0 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

                ' Pitc starts at one step below Zv.
                Pitc = Pitch
                If Herical = 1 Then
                    swr.WriteLine("G01X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                    swr.WriteLine("G01G41X" & Format(Xv + A1(1), "0.000") & "Y" & Format(Yv + A1(2), "0.000") & "D" & Format(DNo, "0"))
                    swr.WriteLine("G03X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000") & "I" & Format(E2(1) - A1(1), "0.000") & "J" & Format(E2(2) - A1(2), "0.000"))
                    ' If Pitch exceeds RoughH this loop body never runs. The entry arc, closing
                    ' corner arc and exit arc are still written at Zv.
                    While Pitc <= RoughH
                        swr.WriteLine("(--- Z " & Format(Zv - Pitc, "0.000") & " ---)")
                        swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "Z" & Format(Zv - Pitc, "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + E1(1), "0.000") & "Y" & Format(Yv + E1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + F1(1), "0.000") & "Y" & Format(Yv + F1(2), "0.000") & "I" & Format(A3(1) - E1(1), "0.000") & "J" & Format(A3(2) - E1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + G1(1), "0.000") & "Y" & Format(Yv + G1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + A2(1), "0.000") & "Y" & Format(Yv + A2(2), "0.000") & "I" & Format(B3(1) - G1(1), "0.000") & "J" & Format(B3(2) - G1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + B2(1), "0.000") & "Y" & Format(Yv + B2(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + C2(1), "0.000") & "Y" & Format(Yv + C2(2), "0.000") & "I" & Format(C3(1) - B2(1), "0.000") & "J" & Format(C3(2) - B2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000"))
                        ' Same stepping as the batched loop, but bounded by RoughH. For example,
                        ' RoughH=5 with Pitch=2 gives depths 2, 4, 5.
                        If RoughH - Pitc > Pitch Then Pitc = Pitc + Pitch Else If RoughH = Pitc Then Pitc = Pitc + Pitch Else Pitc = RoughH
                    End While
                    swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                    If Agaru = 1 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                    swr.WriteLine("G03X" & Format(Xv + D2(1), "0.000") & "Y" & Format(Yv + D2(2), "0.000") & "I" & Format(D3(1) - D1(1), "0.000") & "J" & Format(D3(2) - D1(2), "0.000"))
                    swr.WriteLine("G01G40X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))

                Else
                    swr.WriteLine("G01X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                    ' Each depth plunges at F2, then enters and leaves the contour separately.
                    While Pitc <= RoughH
                        swr.WriteLine("G01Z" & Format(Zv - Pitc, "0.000"))
                        swr.WriteLine("G01G41X" & Format(Xv + A1(1), "0.000") & "Y" & Format(Yv + A1(2), "0.000") & "D" & Format(DNo, "0"))
                        swr.WriteLine("G03X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000") & "I" & Format(E2(1) - A1(1), "0.000") & "J" & Format(E2(2) - A1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + E1(1), "0.000") & "Y" & Format(Yv + E1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + F1(1), "0.000") & "Y" & Format(Yv + F1(2), "0.000") & "I" & Format(A3(1) - E1(1), "0.000") & "J" & Format(A3(2) - E1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + G1(1), "0.000") & "Y" & Format(Yv + G1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + A2(1), "0.000") & "Y" & Format(Yv + A2(2), "0.000") & "I" & Format(B3(1) - G1(1), "0.000") & "J" & Format(B3(2) - G1(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + B2(1), "0.000") & "Y" & Format(Yv + B2(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + C2(1), "0.000") & "Y" & Format(Yv + C2(2), "0.000") & "I" & Format(C3(1) - B2(1), "0.000") & "J" & Format(C3(2) - B2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + C1(1), "0.000") & "Y" & Format(Yv + C1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + D1(1), "0.000") & "Y" & Format(Yv + D1(2), "0.000") & "I" & Format(F2(1) - C1(1), "0.000") & "J" & Format(F2(2) - C1(2), "0.000"))
                        swr.WriteLine("G03X" & Format(Xv + D2(1), "0.000") & "Y" & Format(Yv + D2(2), "0.000") & "I" & Format(D3(1) - D1(1), "0.000") & "J" & Format(D3(2) - D1(2), "0.000"))
                        swr.WriteLine("G01G40X" & Format(Xv + F2(1), "0.000") & "Y" & Format(Yv + F2(2), "0.000"))
                        If RoughH - Pitc > Pitch Then Pitc = Pitc + Pitch Else If RoughH = Pitc Then Pitc = Pitc + Pitch Else Pitc = RoughH
                    End While
                End If
            End If
            ' The final retract to RapidZ runs after every branch.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))  '安全Z
        Catch ex As Exception
            ' Any exception is shown in a message box and ends the method. Lines already written
            ' to swr stay in the output.
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
