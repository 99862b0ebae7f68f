' Writes three NC programs for an offset long hole: roughing, finishing and a confirmation pass.
' They are built from form fields and from one row of DataGridView1 per hole position. The button
' handler runs analysis(1) first and asks before overwriting any of the three files. It then
' writes each program through its own StreamWriter field, calling NagaAra, NagaSiage or NagaCheck
' once per row, or once per nested contour when island processing is on. Each row's X, Y, Z and
' angle are stored in the shared fields Xv, Yv, Zv, Av and Angle before those calls. Kakudo builds
' the cutter-offset key points of one contour around the origin and hands each to gorot after
' rot3dp is set up from Angle.
Imports System.Math
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        Dim a As Integer, I As Integer
        Dim Zyohaba As Double
        Dim rx As Double, ry As Double, ro As Double
        Dim m As Integer, i1 As Integer
        Dim Zyozougen As Integer
        Dim Zyouso As Double
        Dim XX(20) As Double, YY(20) As Double, RR(20) As Double


        Try

            ' Both flags are cleared before analysis(1) runs, so any value analysis stores in them
            ' is what the branches below see; left at 0, every pass cuts only the single contour
            ' Tate by Yoko with corner CornerR.
            SimaKakou = 0
            TeimenSiage = 0

            '最初は荒取り
            If Not analysis(1) Then
                ' A False result from analysis(1) ends the click before any file is checked or
                ' opened.
                Exit Sub
            End If

            ' One confirmation covers all three files, and Cancel returns before any writer is
            ' created, so no existing file is touched.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If


            ' Creating the writer truncates FilePath at once, which is why the overwrite question
            ' has to come first.
            swr = New System.IO.StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(LONG HOLE ROUGHING -OFFSET)")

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
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " R)")

            ' With G92 the current position is declared as X0 Y0 at RapidZ instead of being moved
            ' to; otherwise the tool rises to RapidZ before moving to X0 Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))

            swr.WriteLine("M03")

            If SimaKakou = 1 Then

                ' Zyohaba is the stock on each side between the island and the outer edge, for
                ' example Tate 20 and SimaHaba 4 give 10 - 2 = 8.
                Zyohaba = Tate / 2 - SimaHaba / 2
                ' Fix truncates, so 8 / 3 gives 2 steps; a Zyohaba smaller than StdHaba gives 0,
                ' which is raised to 1.
                Zyozougen = CInt(Fix(Zyohaba / StdHaba))
                If Zyozougen = 0 Then
                    Zyozougen = 1
                End If
                Zyouso = Zyohaba / Zyozougen
                ' One extra step is added when the even step exceeds MaxHaba, for example Zyohaba
                ' 8 and StdHaba 5 give 1 step of 8, so with MaxHaba 6 it becomes 2 steps of 4;
                ' only one step is added, even if Zyouso is still above MaxHaba.
                If Zyouso > MaxHaba Then
                    Zyozougen = Zyozougen + 1
                    Zyouso = Zyohaba / Zyozougen
                End If

                ' The extra entry is the full outer contour at a = Zyozougen. XX, YY and RR are
                ' sized so that Zyozougen is their upper bound.
                Zyozougen = Zyozougen + 1
                ' ReDim without Preserve replaces the 21-element arrays with new zeroed ones of
                ' Zyozougen + 1 entries, index 0 unused.
                ReDim XX(Zyozougen), YY(Zyozougen), RR(Zyozougen)

                ry = Tate
                rx = Yoko
                ro = CornerR
                ' Filled from the outside in, each ring shrinking length and width by 2 * Zyouso;
                ' with Tate 20, SimaHaba 4 and Zyouso 4 the lengths are 20, 12 and 4, so the inner
                ' entry ends at SimaHaba.
                For a = Zyozougen To 1 Step -1
                    If a = 1 Then
                        XX(a) = SimaHaba
                        ' rx still holds the width from a = 2, so the island width is one more
                        ' step narrower, while its length is set straight to SimaHaba.
                        YY(a) = rx - (Zyouso * 2)
                        ro = SimaHaba / 2
                        RR(a) = ro
                    ElseIf a = Zyozougen Then
                        XX(a) = ry
                        YY(a) = rx
                        RR(a) = ro
                    Else
                        ry = ry - (Zyouso * 2)
                        rx = rx - (Zyouso * 2)
                        ' Every ring between island and outer edge gets a corner radius of half
                        ' its length; only the outer ring keeps CornerR.
                        ro = ry / 2
                        XX(a) = ry
                        YY(a) = rx
                        RR(a) = ro
                    End If
                Next

            End If

            ' Each cell value is assigned to the shared fields and then used by the called
            ' routines; the row index is also written into the program as NO I + 1.
            For I = 0 To Num - 1

                'チップで荒加工
                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Angle = Av

                swr.WriteLine("(----  NO " & Format(I + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                If SimaKakou = 1 Then
                    ' Contours are cut from the island outward, each with flag 0; SimaFlag is
                    ' passed only on the single-contour path.
                    For a = 1 To Zyozougen
                        ry = XX(a)
                        rx = YY(a)
                        ro = RR(a)
                        swr.WriteLine("(------------------------------------------)")
                        swr.WriteLine("(WIDTH " & Format(rx, "0.000") & "  LENGTH " & Format(ry, "0.000") & "  CORNER " & Format(ro, "0.000") & " R)")
                        If SLeft = 1 Then
                            NagaAra2(ry, rx, ro, 0)
                        Else
                            NagaAra1(ry, rx, ro, 0)
                        End If
                    Next
                Else

                    ry = Tate
                    rx = Yoko
                    ro = CornerR
                    If SLeft = 1 Then
                        NagaAra2(ry, rx, ro, SimaFlag)
                    Else
                        NagaAra1(ry, rx, ro, SimaFlag)
                    End If
                End If

            Next

            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")

            swr.WriteLine("M02")
            swr.WriteLine("%")

            ' Closing here finishes the roughing file, so a later exception still leaves it
            ' complete.
            swr.Close()


            ''============================

            swf = New System.IO.StreamWriter(FilePath2)

            swf.WriteLine("%")
            swf.WriteLine("(LONG HOLE FINISH -OFFSET)")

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
            ' The finishing header and spindle settings use the second tool set CutterD2, DNo2,
            ' Speed2, Feed2 and the depth FinishH.
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " R)")

            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If

            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))

            swf.WriteLine("M03")

            For I = 0 To Num - 1

                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Angle = Av

                swf.WriteLine("(----  NO " & Format(I + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' Reads the same XX, YY, RR table and Zyozougen that the island block above
                ' filled.
                If TeimenSiage = 1 Then
                    For a = 1 To Zyozougen
                        ry = XX(a)
                        rx = YY(a)
                        ro = RR(a)
                        ' The island contour gets m = 1 and i1 = 1, the outer contour m = Kaisu
                        ' and i1 = 3, and each ring between them m = 1 and i1 = 2.
                        If a = 1 Then
                            m = 1
                            i1 = 1
                        ElseIf a = Zyozougen Then
                            m = Kaisu
                            i1 = 3
                        Else
                            m = 1
                            i1 = 2
                        End If
                        swf.WriteLine("(------------------------------------------)")
                        swf.WriteLine("(WIDTH " & Format(rx, "0.000") & "  LENGTH " & Format(ry, "0.000") & "  CORNER " & Format(ro, "0.000") & " R)")
                        If SLeft = 1 Then
                            NagaSiage2(ry, rx, ro, m, i1)
                        Else
                            NagaSiage1(ry, rx, ro, m, i1)
                        End If
                    Next

                Else

                    ry = Tate
                    rx = Yoko
                    ro = CornerR

                    ' The single contour gets Kaisu as m and i1 = 0, a value no island ring
                    ' receives.
                    m = Kaisu
                    i1 = 0
                    If SLeft = 1 Then
                        NagaSiage2(ry, rx, ro, m, i1)
                    Else
                        NagaSiage1(ry, rx, ro, m, i1)
                    End If

                End If

            Next

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")

            swf.WriteLine("M02")
            swf.WriteLine("%")

            swf.Close()


            '==========

            swc = New System.IO.StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(LONG HOLE CONFIRMATION -OFFSET)")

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
            ' The confirmation header and spindle settings repeat the roughing tool, depth, speed
            ' and feed, not the finishing ones.
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " R)")

            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If

            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))

            swc.WriteLine("M03")

            For I = 0 To Num - 1


                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value
                Angle = Av

                swc.WriteLine("(----  NO " & Format(I + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' Visits the same contours in the same order as roughing, but NagaCheck takes no
                ' flag.
                If SimaKakou = 1 Then
                    For a = 1 To Zyozougen
                        ry = XX(a)
                        rx = YY(a)
                        ro = RR(a)
                        swc.WriteLine("(------------------------------------------)")
                        swc.WriteLine("(WIDTH " & Format(rx, "0.000") & "  LENGTH " & Format(ry, "0.000") & "  CORNER " & Format(ro, "0.000") & " R)")
                        If SLeft = 1 Then
                            NagaCheck2(ry, rx, ro)
                        Else
                            NagaCheck1(ry, rx, ro)
                        End If
                    Next
                Else

                    ry = Tate
                    rx = Yoko
                    ro = CornerR
                    If SLeft = 1 Then
                        NagaCheck2(ry, rx, ro)
                    Else
                        NagaCheck1(ry, rx, ro)
                    End If
                End If

            Next

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")

            swc.WriteLine("M02")
            swc.WriteLine("%")

            swc.Close()


            ' Reached only after all three writers are closed.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any failure, including a grid cell that cannot convert to Double, ends all three
            ' passes here, closes the writers and shows the message.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)

        End Try


    End Sub
   
    ''' <summary>
    ''' Computes the cutter-offset key points of one contour centred on the origin, with length
    ''' along Y and width along X, and passes each to gorot. With ist = 1 it also counts
    ''' approach-arc layouts that do not fit into isxx.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Integer)

        ' A=Angle

        Dim sr2 As Double = 1.41421356
        Dim ir(6) As Integer
        Dim ra(6) As Double

        Dim rr, sa As Double

        '円弧半径調節
        rr = CornerA - CutA
        ' The corner radius is reduced by CutA and floored at 0, so a cutter larger than the
        ' corner gives a sharp path.
        If rr < 0 Then rr = 0

        ' The approach radius is reduced by CutA the same way; sa = 0 means no approach arc and
        ' skips the fit check below.
        If AprR <= CutA Then
            sa = 0
        Else
            sa = AprR - CutA
        End If

        ' Only the first entries are set before rot3dp is called: ir(1) = 1, ir(2) = 0 and ra(1) =
        ' Angle.
        ir(1) = 1 : ir(2) = 0 : ra(1) = Angle

        rot3dp(ir, ra)

        Dim y, x As Double

        bxy(1) = 0# : bxy(2) = 0# : bxy(3) = 0#

        ' Half the length and half the width, each reduced by CutA and floored at 0.
        y = TateA / 2 - CutA
        If y < 0 Then y = 0
        x = YokoA / 2 - CutA
        If x < 0 Then x = 0

        ' cc is the X and Y offset of the 45-degree point on a circle of radius sa.
        Dim cc As Double = sa / sr2

        ' For TateA 20, YokoA 60, CornerA 10, CutA 5 and AprR 8 this gives rr 5, sa 3, y 5, x 25,
        ' cc about 2.121, so xy1 is (2.121, 4.121).
        xy1(1) = cc : xy1(2) = y - sa + cc
        gorot(xy1)

        xy2(1) = 0 : xy2(2) = y
        gorot(xy2)

        ' In the same example xy3 is (-20, 5), xy6 (-20, -5), xy7 (20, -5) and xy10 (20, 5); xy3
        ' and xy6 both lie at distance y from cnt2.
        xy3(1) = rr - x : xy3(2) = y
        gorot(xy3)

        xy6(1) = rr - x : xy6(2) = -y
        gorot(xy6)

        xy7(1) = x - rr : xy7(2) = -y
        gorot(xy7)

        xy10(1) = x - rr : xy10(2) = y
        gorot(xy10)

        xy11(1) = -cc : xy11(2) = y - sa + cc
        gorot(xy11)

        ' cnt1 at (0, y - sa) is the centre of the circle through xy1, xy2 and xy11; cnt2 and cnt4
        ' sit at (rr - x, 0) and (x - rr, 0).
        cnt1(1) = 0 : cnt1(2) = y - sa
        gorot(cnt1)

        cnt2(1) = rr - x : cnt2(2) = 0
        gorot(cnt2)

        cnt4(1) = x - rr : cnt4(2) = 0
        gorot(cnt4)


        ' These tests use the unrotated values, so Angle has no effect on whether isxx is counted.
        If ist = 1 And sa > 0 Then
            ' A 45-degree point below the lower edge counts and returns, for example TateA 10,
            ' CutA 4 and AprR 14 give y 1, sa 10, cc 7.071 and -1.929 < -1.
            If y - sa + cc < -y Then
                isxx = isxx + 1
                Exit Sub
            End If
            ' The second test counts only when the 45-degree point lies beyond x - rr in X and
            ' Leng gives a value above rr.
            Dim zz, dd1 As Pnt, R As Double
            zz = New Pnt(cc, y - sa + cc)
            dd1 = New Pnt(x - rr, 0)
            R = zz.Leng(dd1)
            If cc > x - rr And R > rr Then
                isxx = isxx + 1
            End If
        End If

    End Sub

End Class
