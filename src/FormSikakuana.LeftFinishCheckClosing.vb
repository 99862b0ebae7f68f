' Generates G-code for a rectangular hole outline with rounded corners, and saves the form's
' settings when the form closes. SikakuSiage2 and SikakuCheck2 use the same geometry. Each derives
' an entry and exit radius from the corner radius and builds corner, edge and arc-centre points
' around the hole centre. Each point passes through gorot after rot3dp is primed with Angle, and
' the result is offset by the shared Xv and Yv. SikakuSiage2 writes to swf, repeats the loop
' KaisuA times and uses Zflag to decide whether it plunges and retracts; SikakuCheck2 writes one
' loop to swc with its own plunge, M codes and retract. Callers must set the shared position,
' depth, feed and tool fields first, and the closing handler reuses Xv through Av as scratch while
' it writes the grid.
Imports System.IO
Imports System.Convert
Imports Horikomi_UserMath.UserMath

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 角穴加工データ出力（２回目以后）
    ''' </summary>
    Private Sub SikakuSiage2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)
        Dim kk As Integer
        Dim ix, iy, ir As Double
        ' sq2 approximates the square root of two, so ir is the equal X and Y leg of a point 45
        ' degrees round an arc of radius AprR.
        Dim sq2 As Double = 1.41421356
        Dim iwk(6) As Integer
        Dim dwk(6) As Double

        Dim da As Double
        Dim da2 As Double
        Dim da3 As Double
        Dim p(3) As Double, q(3) As Double
        Dim r(3) As Double, s(3) As Double
        Dim t(3) As Double, u(3) As Double
        Dim v(3) As Double, w(3) As Double
        Dim x(3) As Double, y1(3) As Double
        Dim z1(3) As Double
        Dim aa(3) As Double, ab(3) As Double
        Dim ac(3) As Double, ad(3) As Double
        Dim ae(3) As Double, af(3) As Double
        Try
            ' The entry and exit radius is the corner radius less MinusRr, but never below CutR:
            ' CornerA=5, MinusRr=1, CutR=2 gives 4, while CornerA=3, MinusRr=2 gives 1, which is
            ' raised to 2.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            ' Every point below goes through gorot after this setup, so the end points and the I/J
            ' centre offsets taken from them share one frame.
            iwk(1) = 1
            iwk(2) = 0
            dwk(1) = Angle
            rot3dp(iwk, dwk)
            bxy(1) = 0.0
            bxy(2) = 0.0
            bxy(3) = 0.0
            ' Points are measured from the hole centre, which is half the height up and half the
            ' width across; TateA=40 and YokoA=60 give iy=20 and ix=30.
            iy = TateA / 2
            ix = YokoA / 2
            ir = AprR / sq2

            ' p is the entry start, 45 degrees round the entry arc centred at aa with radius AprR;
            ' with CornerA=5 and AprR=4, aa=(-25,16) and p=(-22.172,18.828).
            p(1) = CornerA - ix + ir
            p(2) = iy - AprR + ir
            gorot(p)

            q(1) = 0.0
            q(2) = iy
            gorot(q)

            ' r through y1 are the points where the corners meet the straight edges, taken
            ' counter-clockwise from the top edge beside the top-left corner; s and t lie on the
            ' left edge, u and v on the bottom, w and x on the right.
            r(1) = CornerA - ix
            r(2) = iy
            gorot(r)
            s(1) = -ix
            s(2) = iy - CornerA
            gorot(s)
            t(1) = -ix
            t(2) = CornerA - iy
            gorot(t)
            u(1) = CornerA - ix
            u(2) = -iy
            gorot(u)
            v(1) = ix - CornerA
            v(2) = -iy
            gorot(v)
            w(1) = ix
            w(2) = CornerA - iy
            gorot(w)
            x(1) = ix
            x(2) = iy - CornerA
            gorot(x)
            y1(1) = ix - CornerA
            y1(2) = iy
            gorot(y1)
            ' z1 is the exit end point, 45 degrees further round the arc centred at af; af lies
            ' AprR to the right of s, so the exit arc starts tangent to the left edge.
            z1(1) = AprR - ix - ir
            z1(2) = iy - CornerA - ir
            gorot(z1)
            ' aa lies AprR below r, so the entry arc ends tangent to the top edge; ab, ac, ad and
            ' ae are the centres of the top-left, bottom-left, bottom-right and top-right corners.
            aa(1) = CornerA - ix
            aa(2) = iy - AprR
            gorot(aa)
            ab(1) = CornerA - ix
            ab(2) = iy - CornerA
            gorot(ab)
            ac(1) = CornerA - ix
            ac(2) = CornerA - iy
            gorot(ac)
            ad(1) = ix - CornerA
            ad(2) = CornerA - iy
            gorot(ad)
            ae(1) = ix - CornerA
            ae(2) = iy - CornerA
            gorot(ae)
            af(1) = AprR - ix
            af(2) = iy - CornerA
            gorot(af)

            ' da is the finishing depth and da2 the roughing depth, both measured from Zv.
            da = Zv - FinishH
            da2 = Zv - RoughH
            ' Zflag 0 both plunges and retracts, 1 only plunges, 2 does neither, and 3 only
            ' retracts.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
                ' A positive ZFchange stops the fast approach that far short of Zv; otherwise it
                ' goes straight to Zv.
                If ZFchange > 0.0 Then '2Dへ変更　2022/02/08
                    da3 = Zv + ZFchange
                Else
                    da3 = Zv
                End If
                ' With G01Mode 1 the approach is fed at ZFeed, and a separate F word then sets
                ' Feed2 for the contour moves that follow.
                If G01Mode = 1 Then '2020/06/09 modal ON=1,Modal OFF=0 
                    swf.WriteLine("G01Z" & Format(da3, "0.000") & "F" & Format(ZFeed, "0"))
                    swf.WriteLine("F" & Format(Feed2, "0"))
                Else
                    swf.WriteLine("G00Z" & Format(da3, "0.000"))
                End If
                ' The first descent stops at the larger of the two depths: Zv=0, RoughH=3 and
                ' FinishH=5 give da2=-3 and da=-5, so it stops at -3.
                If da2 > da Then
                    swf.WriteLine("G01Z" & Format(da2, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format(da, "0.000"))
                End If
            End If
            ' In that case the move to the top-left corner centre also descends to the finishing
            ' depth; otherwise the Z axis is already at da, or Zflag 2 or 3 leaves Z where it was.
            If Zflag < 2 And da2 > da Then 'ZチェンジのあるときZ軸を下げておく
                swf.WriteLine("G01X" & Format(Xv + ab(1), "0.000") & _
                              "Y" & Format(Yv + ab(2), "0.000") & _
                              "Z" & Format(da, "0.000"))
            Else
                swf.WriteLine("G01X" & Format(Xv + ab(1), "0.000") & _
                     "Y" & Format(Yv + ab(2), "0.000"))
            End If
            ' Left cutter compensation starts on the straight move from the corner centre to p,
            ' using offset number DNo2.
            swf.WriteLine("G01G41X" & Format(Xv + p(1), "0.000") & _
                                "Y" & Format(Yv + p(2), "0.000") & _
                                "D" & Format(DNo2, "0"))
            swf.WriteLine("G03X" & Format(Xv + r(1), "0.000") & _
                                "Y" & Format(Yv + r(2), "0.000") & _
                                "I" & Format(aa(1) - p(1), "0.000") & _
                                "J" & Format(aa(2) - p(2), "0.000"))
            ' Each pass goes counter-clockwise round all four corners and ends back at r; a KaisuA
            ' of zero or less skips the loop, so only the entry, one corner and the exit are cut.
            For kk = 1 To KaisuA
                swf.WriteLine("G03X" & Format(Xv + s(1), "0.000") & _
                                    "Y" & Format(Yv + s(2), "0.000") & _
                                    "I" & Format(ab(1) - r(1), "0.000") & _
                                    "J" & Format(ab(2) - r(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + t(1), "0.000") & _
                                    "Y" & Format(Yv + t(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + u(1), "0.000") & _
                                    "Y" & Format(Yv + u(2), "0.000") & _
                                    "I" & Format(ac(1) - t(1), "0.000") & _
                                    "J" & Format(ac(2) - t(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + v(1), "0.000") & _
                                    "Y" & Format(Yv + v(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + w(1), "0.000") & _
                                    "Y" & Format(Yv + w(2), "0.000") & _
                                    "I" & Format(ad(1) - v(1), "0.000") & _
                                    "J" & Format(ad(2) - v(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + x(1), "0.000") & _
                                    "Y" & Format(Yv + x(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + y1(1), "0.000") & _
                                    "Y" & Format(Yv + y1(2), "0.000") & _
                                    "I" & Format(ae(1) - x(1), "0.000") & _
                                    "J" & Format(ae(2) - x(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + r(1), "0.000") & _
                                     "Y" & Format(Yv + r(2), "0.000"))
            Next
            ' After the loops the top-left corner is cut again, and the exit arc then leaves the
            ' left edge at a tangent.
            swf.WriteLine("G03X" & Format(Xv + s(1), "0.000") & _
                                  "Y" & Format(Yv + s(2), "0.000") & _
                                  "I" & Format(ab(1) - r(1), "0.000") & _
                                  "J" & Format(ab(2) - r(2), "0.000"))
            swf.WriteLine("G03X" & Format(Xv + z1(1), "0.000") & _
                                 "Y" & Format(Yv + z1(2), "0.000") & _
                                 "I" & Format(af(1) - s(1), "0.000") & _
                                 "J" & Format(af(2) - s(2), "0.000"))
            ' Compensation is cancelled on the move back to the top-left corner centre, away from
            ' the wall.
            swf.WriteLine("G01G40X" & Format(Xv + ab(1), "0.000") & _
                                 "Y" & Format(Yv + ab(2), "0.000"))
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
        Catch ex As Exception
            ' Any lines already written stay in swf when an exception ends the method.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 角穴加工チェイン2
    ''' </summary>
    Private Sub SikakuCheck2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double)
        Dim zz As Double
        Dim sq2 As Double = 1.41421356
        Dim iwk(6) As Integer
        Dim dwk(6) As Double

        Dim da2 As Double
        Dim da3 As Double
        Dim K1 As Double
        Dim p(3) As Double, q(3) As Double, r(3) As Double, s(3) As Double, t(3) As Double, u(3) As Double
        Dim v(3) As Double, w(3) As Double, x(3) As Double, y1(3) As Double, z1(3) As Double, aa(3) As Double
        Dim ab(3) As Double, ac(3) As Double, ad(3) As Double, ae(3) As Double, af(3) As Double
        Try

            ' The geometry is the same as in SikakuSiage2 under other names: da3 is the half
            ' height, K1 the half width and da2 the 45-degree leg.
            AprR = CornerA - MinusRr
            If AprR < CutR Then
                AprR = CutR
            End If

            iwk(1) = 1
            iwk(2) = 0
            dwk(1) = Angle
            rot3dp(iwk, dwk)
            bxy(1) = 0.0
            bxy(2) = 0.0
            bxy(3) = 0.0
            da3 = TateA / 2
            K1 = YokoA / 2
            da2 = AprR / sq2

            p(1) = CornerA - K1 + da2
            p(2) = da3 - AprR + da2
            gorot(p)

            q(1) = 0.0
            q(2) = da3
            gorot(q)

            r(1) = CornerA - K1
            r(2) = da3
            gorot(r)
            s(1) = -K1
            s(2) = da3 - CornerA
            gorot(s)
            t(1) = -K1
            t(2) = CornerA - da3
            gorot(t)
            u(1) = CornerA - K1
            u(2) = -da3
            gorot(u)
            v(1) = K1 - CornerA
            v(2) = -da3
            gorot(v)
            w(1) = K1
            w(2) = CornerA - da3
            gorot(w)
            x(1) = K1
            x(2) = da3 - CornerA
            gorot(x)
            y1(1) = K1 - CornerA
            y1(2) = da3
            gorot(y1)
            z1(1) = AprR - K1 - da2
            z1(2) = da3 - CornerA - da2
            gorot(z1)
            aa(1) = CornerA - K1
            aa(2) = da3 - AprR
            gorot(aa)
            ab(1) = CornerA - K1
            ab(2) = da3 - CornerA
            gorot(ab)
            ac(1) = CornerA - K1
            ac(2) = CornerA - da3
            gorot(ac)
            ad(1) = K1 - CornerA
            ad(2) = CornerA - da3
            gorot(ad)
            ae(1) = K1 - CornerA
            ae(2) = da3 - CornerA
            gorot(ae)
            af(1) = AprR - K1
            af(2) = da3 - CornerA
            gorot(af)

            ' The full approach is always written here, with no flag to skip it.
            swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            If ZFchange > 0.0 Then '2Dへ変更　2022/02/08
                zz = Zv + ZFchange
            Else
                zz = Zv
            End If
            If G01Mode = 1 Then '2020/06/09 modal ON=1,Modal OFF=0
                swc.WriteLine("G01Z" & Format(zz, "0.000") & "F" & Format(ZFeed, "0"))
                ' Contour moves here run at Feed, not Feed2.
                swc.WriteLine("F" & Format(Feed, "0"))
            Else
                swc.WriteLine("G00Z" & Format(zz, "0.000"))
            End If
            ' The descent ends at Zv itself; FinishH and RoughH are not used here.
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            swc.WriteLine("M01") 'Tool Check
            swc.WriteLine("M03") 'Spindle ON
            swc.WriteLine("G01X" & Format(Xv + ab(1), "0.000") & _
                                "Y" & Format(Yv + ab(2), "0.000"))
            ' A single loop follows, using offset number DNo, with the same entry, corner repeat
            ' and exit as SikakuSiage2.
            swc.WriteLine("G01G41X" & Format(Xv + p(1), "0.000") & _
                                "Y" & Format(Yv + p(2), "0.000") & _
                                "D" & Format(DNo, "0"))
            swc.WriteLine("G03X" & Format(Xv + r(1), "0.000") & _
                                "Y" & Format(Yv + r(2), "0.000") & _
                                "I" & Format(aa(1) - p(1), "0.000") & _
                                "J" & Format(aa(2) - p(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + s(1), "0.000") & _
                                "Y" & Format(Yv + s(2), "0.000") & _
                                "I" & Format(ab(1) - r(1), "0.000") & _
                                "J" & Format(ab(2) - r(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + t(1), "0.000") & _
                                "Y" & Format(Yv + t(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + u(1), "0.000") & _
                               "Y" & Format(Yv + u(2), "0.000") & _
                               "I" & Format(ac(1) - t(1), "0.000") & _
                               "J" & Format(ac(2) - t(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + v(1), "0.000") & _
                              "Y" & Format(Yv + v(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + w(1), "0.000") & _
                              "Y" & Format(Yv + w(2), "0.000") & _
                              "I" & Format(ad(1) - v(1), "0.000") & _
                              "J" & Format(ad(2) - v(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + x(1), "0.000") & _
                              "Y" & Format(Yv + x(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + y1(1), "0.000") & _
                              "Y" & Format(Yv + y1(2), "0.000") & _
                              "I" & Format(ae(1) - x(1), "0.000") & _
                              "J" & Format(ae(2) - x(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + r(1), "0.000") & _
                              "Y" & Format(Yv + r(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + s(1), "0.000") & _
                          "Y" & Format(Yv + s(2), "0.000") & _
                          "I" & Format(ab(1) - r(1), "0.000") & _
                          "J" & Format(ab(2) - r(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + z1(1), "0.000") & _
                            "Y" & Format(Yv + z1(2), "0.000") & _
                            "I" & Format(af(1) - s(1), "0.000") & _
                            "J" & Format(af(2) - s(2), "0.000"))
            swc.WriteLine("G01G40X" & Format(Xv + ab(1), "0.000") & _
                                    "Y" & Format(Yv + ab(2), "0.000"))
            ' The retract is always written.
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' フォルダー選択ボタン
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder already typed in, and the text box changes only when OK
        ' is chosen.
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the settings.
        Me.Close()
    End Sub

    Private Sub FormSikakuana_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            ' The file is overwritten, and each setting takes a fixed line position, so the order
            ' of the writes defines the file's layout.
            Dim cir As System.IO.StreamWriter = New System.IO.StreamWriter(Curdr & "\Shikaku.ini")
            cir.WriteLine(txtDia.Text)
            cir.WriteLine(txtD.Text)
            cir.WriteLine(txtPitch.Text)
            cir.WriteLine(txtFeed.Text)
            cir.WriteLine(txtSpeed.Text)
            cir.WriteLine(txtD2.Text)
            cir.WriteLine(txtKaisu.Text)
            cir.WriteLine(txtFeed2.Text)
            cir.WriteLine(txtSpeed2.Text)

            cir.WriteLine(txtZrapid.Text)
            cir.WriteLine(txtZFeed.Text)
            cir.WriteLine(txtRr.Text)
            cir.WriteLine(txtZFchange.Text)
            cir.WriteLine(txtRH.Text)
            cir.WriteLine(txtFH.Text)
            cir.WriteLine(txtYoko.Text)
            cir.WriteLine(txtTate.Text)
            cir.WriteLine(txtCornerR.Text)

            ' Each radio group is stored as one digit line.
            If RdoBtnYes.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If
            ' Units are stored as 1, 2 or 3, with 3 used whenever neither rbnUnit1 nor rbnUnit1000
            ' is checked.
            If rbnUnit1.Checked = True Then
                cir.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                cir.WriteLine("2")
            Else
                cir.WriteLine("3")
            End If
            If rbnG01.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If
            If rbnNC.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If
            If rbnHerical.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If
            If rbnLeft.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If


            cir.WriteLine(txtDir.Text)
            cir.WriteLine(txtFile.Text)
            cir.WriteLine(txtFile2.Text)
            cir.WriteLine(txtFile3.Text)
            If RbnDeepYes.Checked = True Then
                cir.WriteLine("1")
            Else
                cir.WriteLine("0")
            End If
            ' ListCount is written before the DwellStr entries, so the number of lines that follow
            ' it is known.
            cir.WriteLine(ZUpFlag.ToString)
            cir.WriteLine(DwellFlag.ToString)
            cir.WriteLine(DepthPich.ToString)
            cir.WriteLine(Zup.ToString)
            cir.WriteLine(ListCount.ToString)
            ' DwellStr is read from index 1, and a ListCount of zero writes no entries.
            For I As Integer = 1 To ListCount
                cir.WriteLine(DwellStr(I))
            Next
            cir.Close()
            Dim cx As System.IO.StreamWriter = New System.IO.StreamWriter(Curdr & "\ShikakuData.ini")
            Try
            ' Rows are read into the shared Xv, Yv, Zv and Av fields, so these fields hold the
            ' last row read after the loop.
            Num2 = DataGridView1.RowCount
            For J As Integer = 0 To Num2 - 1
                Xv = DataGridView1(0, J).Value
                Yv = DataGridView1(1, J).Value
                Zv = DataGridView1(2, J).Value
                Av = DataGridView1(3, J).Value
                ' The first row whose four values are all zero ends the list, and later rows are
                ' not saved.
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then
                    Exit For
                End If
                ' Each row becomes one line of four values separated by spaces.
                cx.WriteLine(CStr(Xv) & " " & CStr(Yv) & " " & CStr(Zv) & " " & CStr(Av))
            Next
            Finally
                ' The Finally closes the data file even if a cell value fails to convert; the
                ' exception then reaches the outer handler.
                cx.Close()
            End Try
        Catch ex As Exception
            ' The English flag picks the language of the error message.
            If English = True Then
                MsgBox(Curdr & "Shikaku.ini or ShikakuData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Shikaku.ini または、ShikakuData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

End Class
