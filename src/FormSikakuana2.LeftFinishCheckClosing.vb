' Generates G-code text for a rectangular pocket with rounded corners, and saves the form's
' settings and grid rows when the form closes. SikakuSiage2 and SikakuCheck2 build the same corner
' and edge points around the pocket centre. Each point goes through gorot after rot3dp is primed
' with Angle, and moves are written offset by the shared position Xv, Yv. The contour runs
' counterclockwise under G41 cutter compensation: an approach arc onto the top edge, four corner
' arcs joined by straight edges, a repeated top-left arc, then an exit arc and G40. Both routines
' depend on shared fields (Xv, Yv, Zv, AprR, CutR, MinusRr, RapidZ, ZFchange and the open writers
' swf and swc) being set before they are called.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    '*******************************************************
    '四角あな加工ルーチン（荒）
    '*******************************************************
    Private Sub SikakuSiage2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)
        ' Writes the contour to swf, going round it KaisuA times with offset DNo2. Zflag controls
        ' Z: values below 2 add the rapid positioning and plunge, and 0 or 3 add the final
        ' retract, so 1 leaves the tool down and 2 does neither. Any exception shows its message
        ' and returns, leaving whatever was already written in swf.
        Dim ww As Integer
        Dim bs As Double
        ' Square root of two; AprR / nr2 gives the x and y offset of a point at 45 degrees on a
        ' circle of radius AprR.
        Dim nr2 As Double = 1.41421356
        Dim naa(0 To 6) As Integer
        Dim rxya(0 To 6) As Double
        Dim x1, y1 As Double
        Dim x_ar(0 To 3) As Double
        Dim R_ar(0 To 3) As Double
        Dim y_br(0 To 3) As Double
        Dim x4a(0 To 3) As Double
        Dim y4a(0 To 3) As Double
        Dim x1a(0 To 3) As Double
        Dim y1a(0 To 3) As Double
        Dim R1a(0 To 3) As Double
        Dim x2a(0 To 3) As Double
        Dim y2a(0 To 3) As Double
        Dim x3a(0 To 3) As Double
        Dim x4(0 To 3) As Double
        Dim y4(0 To 3) As Double
        Dim R4(0 To 3) As Double
        Dim y1b(0 To 3) As Double
        Dim x2b(0 To 3) As Double
        Dim y2b(0 To 3) As Double
        Dim zb As Double
        Dim zf As Double
        Try
            ' Approach and exit arc radius is the corner radius minus MinusRr, raised to CutR if
            ' smaller. With CornerA 10 and MinusRr 2 it is 8, unless CutR is above 8.
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            naa(1) = 1
            naa(2) = 0
            ' rot3dp is primed with Angle before any point is built, so every gorot call below
            ' follows this setting.
            rxya(1) = Angle
            rot3dp(naa, rxya)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0
            ' All points are relative to the pocket centre; Xv and Yv are added only when a line
            ' is written.
            y1 = TateA / 2
            x1 = YokoA / 2
            bs = AprR / nr2
            ' x_ar is the approach arc start, 45 degrees round a circle of radius AprR about y4.
            ' Example before gorot: TateA 40, YokoA 60, CornerA 10, AprR 8 give x1 30, y1 20, bs
            ' 5.657, x_ar (-14.343, 17.657), y4 (-20, 12). The arc ends at R_ar (-20, 20), where
            ' the top edge meets the top-left corner arc.
            x_ar(1) = CornerA - x1 + bs
            x_ar(2) = y1 - AprR + bs
            gorot(x_ar)
            y_br(1) = 0
            y_br(2) = y1
            gorot(y_br)
            R_ar(1) = CornerA - x1
            R_ar(2) = y1
            gorot(R_ar)

            ' x4a through y4a are where each corner arc meets a straight edge, taken
            ' counterclockwise: left edge top and bottom, bottom edge left and right, right edge
            ' bottom and top, and top edge right.
            x4a(1) = -x1
            x4a(2) = y1 - CornerA
            gorot(x4a)

            x1a(1) = -x1
            x1a(2) = CornerA - y1
            gorot(x1a)

            y1a(1) = CornerA - x1
            y1a(2) = -y1
            gorot(y1a)

            y2a(1) = x1 - CornerA
            y2a(2) = -y1
            gorot(y2a)

            x2a(1) = x1
            x2a(2) = CornerA - y1
            gorot(x2a)

            x3a(1) = x1
            x3a(2) = y1 - CornerA
            gorot(x3a)

            y4a(1) = x1 - CornerA
            y4a(2) = y1
            gorot(y4a)

            ' x4 ends the exit arc, which has radius AprR about x2b and starts at x4a. In the
            ' example x4a is (-30, 10), x2b is (-22, 10) and x4 is (-27.657, 4.343).
            x4(1) = AprR - x1 - bs
            x4(2) = y1 - CornerA - bs
            gorot(x4)

            y4(1) = CornerA - x1
            y4(2) = y1 - AprR
            gorot(y4)


            ' R4, y1b, y2b and R1a are the four corner arc centres, each CornerA in from both
            ' sides. R4, the top-left one at (-20, 10) in the example, is also where the contour
            ' starts and ends.
            R4(1) = CornerA - x1
            R4(2) = y1 - CornerA
            gorot(R4)

            y1b(1) = CornerA - x1
            y1b(2) = CornerA - y1
            gorot(y1b)

            y2b(1) = x1 - CornerA
            y2b(2) = CornerA - y1
            gorot(y2b)

            R1a(1) = x1 - CornerA
            R1a(2) = y1 - CornerA
            gorot(R1a)

            x2b(1) = AprR - x1
            x2b(2) = y1 - CornerA
            gorot(x2b)

            ' zf is the final depth and zdd a shallower first depth. Example: Zv 0, FinishH 5 and
            ' RoughH 3 give zf -5 and zdd -3.
            zf = Zv - FinishH
            Dim zdd As Double

            zdd = Zv - RoughH

            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format(Xv, "0.000") & _
                "Y" & Format(Yv, "0.000"))
                ' The rapid descent stops ZFchange above Zv only when ZFchange is positive;
                ' otherwise it goes straight to Zv.
                If ZFchange > 0 Then
                    zb = Zv + ZFchange
                Else
                    zb = Zv
                End If

                swf.WriteLine("G00Z" & Format(zb, "0.000"))
                ' The plunge feeds only to the higher of the two depths, -3 in the example; the
                ' ramp below covers the rest.
                If zdd > zf Then
                    swf.WriteLine("G01Z" & Format(zdd, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format(zf, "0.000"))
                End If

            End If

            ' When zdd is above zf, the move to R4 also descends to zf, so the final depth is
            ' reached along this ramp. Otherwise, including Zflag 2 and 3, which skip positioning,
            ' the move is in XY at the current Z.
            If Zflag < 2 And zdd > zf Then
                swf.WriteLine("G01X" & Format(Xv + R4(1), "0.000") & "Y" & Format(Yv + R4(2), "0.000") & "Z" & Format(zf, "0.000"))
            Else
                swf.WriteLine("G01X" & Format(Xv + R4(1), "0.000") & "Y" & Format(Yv + R4(2), "0.000"))
            End If


            ' Left cutter compensation with offset DNo2 is switched on during a straight move to
            ' the approach arc start.
            swf.WriteLine("G01G41X" & Format(Xv + x_ar(1), "0.000") & _
                "Y" & Format(Yv + x_ar(2), "0.000") & _
                "D" & Format(DNo2, "0"))
            swf.WriteLine("G03X" & Format(Xv + R_ar(1), "0.000") & _
                          "Y" & Format(Yv + R_ar(2), "0.000") & _
                          "I" & Format(y4(1) - x_ar(1), "0.000") & _
                          "J" & Format(y4(2) - x_ar(2), "0.000"))
            ' Each pass cuts from R_ar round the whole pocket back to R_ar. A KaisuA of 0 or less
            ' skips the loop, leaving the approach, one corner arc and the exit.
            For ww = 1 To KaisuA
                swf.WriteLine("G03X" & Format(Xv + x4a(1), "0.000") & _
                              "Y" & Format(Yv + x4a(2), "0.000") & _
                              "I" & Format(R4(1) - R_ar(1), "0.000") & _
                              "J" & Format(R4(2) - R_ar(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + x1a(1), "0.000") & _
                              "Y" & Format(Yv + x1a(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + y1a(1), "0.000") & _
                              "Y" & Format(Yv + y1a(2), "0.000") & _
                              "I" & Format(y1b(1) - x1a(1), "0.000") & _
                              "J" & Format(y1b(2) - x1a(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + y2a(1), "0.000") & _
                              "Y" & Format(Yv + y2a(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + x2a(1), "0.000") & _
                              "Y" & Format(Yv + x2a(2), "0.000") & _
                              "I" & Format(y2b(1) - y2a(1), "0.000") & _
                              "J" & Format(y2b(2) - y2a(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + x3a(1), "0.000") & _
                              "Y" & Format(Yv + x3a(2), "0.000"))
                swf.WriteLine("G03X" & Format(Xv + y4a(1), "0.000") & _
                              "Y" & Format(Yv + y4a(2), "0.000") & _
                              "I" & Format(R1a(1) - x3a(1), "0.000") & _
                              "J" & Format(R1a(2) - x3a(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + R_ar(1), "0.000") & _
                              "Y" & Format(Yv + R_ar(2), "0.000"))
            Next
            ' The top-left corner is cut again after the loop, so the exit arc begins at x4a on
            ' the left edge.
            swf.WriteLine("G03X" & Format(Xv + x4a(1), "0.000") & _
                    "Y" & Format(Yv + x4a(2), "0.000") & _
                    "I" & Format(R4(1) - R_ar(1), "0.000") & _
                    "J" & Format(R4(2) - R_ar(2), "0.000"))

            swf.WriteLine("G03X" & Format(Xv + x4(1), "0.000") & _
            "Y" & Format(Yv + x4(2), "0.000") & _
            "I" & Format(x2b(1) - x4a(1), "0.000") & _
            "J" & Format(x2b(2) - x4a(2), "0.000"))

            ' Compensation is cancelled on a straight move back to R4, the corner centre.
            swf.WriteLine("G01G40X" & Format(Xv + R4(1), "0.000") & _
                    "Y" & Format(Yv + R4(2), "0.000"))
            ' Only Zflag 0 and 3 retract to RapidZ.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            End If
        Catch ex As Exception
            ' The message is shown and the routine ends; lines already written stay in swf.
            MsgBox(ex.Message)
        End Try
    End Sub

    '*******************************************************
    '四角あな加工ルーチン（仕上 上面で止める）
    '*******************************************************
    Private Sub SikakuCheck2(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double)
        ' Builds the same points and contour as SikakuSiage2 but writes one pass to swc with
        ' offset DNo, always positioning first and always retracting. The tool goes only to Zv,
        ' with no FinishH or RoughH depth, and the program pauses with M01 and starts the spindle
        ' with M03 before the contour.
        Dim bs As Double
        Dim nr2 As Double = 1.41421356
        Dim naa(0 To 6) As Integer
        Dim rxya(0 To 6) As Double
        Dim x1, y1 As Double
        Dim x_ar(0 To 3) As Double
        Dim R_ar(0 To 3) As Double
        Dim y_br(0 To 3) As Double
        Dim x4a(0 To 3) As Double
        Dim y4a(0 To 3) As Double
        Dim x1a(0 To 3) As Double
        Dim y1a(0 To 3) As Double
        Dim R1a(0 To 3) As Double
        Dim x2a(0 To 3) As Double
        Dim y2a(0 To 3) As Double
        Dim x3a(0 To 3) As Double
        Dim x4(0 To 3) As Double
        Dim y4(0 To 3) As Double
        Dim R4(0 To 3) As Double
        Dim y1b(0 To 3) As Double
        Dim x2b(0 To 3) As Double
        Dim y2b(0 To 3) As Double
        Dim zb As Double

        Try
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            naa(1) = 1
            naa(2) = 0
            rxya(1) = Angle
            rot3dp(naa, rxya)
            bxy(1) = 0
            bxy(2) = 0
            bxy(3) = 0
            y1 = TateA / 2
            x1 = YokoA / 2
            bs = AprR / nr2
            x_ar(1) = CornerA - x1 + bs
            x_ar(2) = y1 - AprR + bs
            gorot(x_ar)
            y_br(1) = 0
            y_br(2) = y1
            gorot(y_br)
            R_ar(1) = CornerA - x1
            R_ar(2) = y1
            gorot(R_ar)

            x4a(1) = -x1
            x4a(2) = y1 - CornerA
            gorot(x4a)

            x1a(1) = -x1
            x1a(2) = CornerA - y1
            gorot(x1a)

            y1a(1) = CornerA - x1
            y1a(2) = -y1
            gorot(y1a)

            y2a(1) = x1 - CornerA
            y2a(2) = -y1
            gorot(y2a)

            x2a(1) = x1
            x2a(2) = CornerA - y1
            gorot(x2a)

            x3a(1) = x1
            x3a(2) = y1 - CornerA
            gorot(x3a)

            y4a(1) = x1 - CornerA
            y4a(2) = y1
            gorot(y4a)

            x4(1) = AprR - x1 - bs
            x4(2) = y1 - CornerA - bs
            gorot(x4)

            y4(1) = CornerA - x1
            y4(2) = y1 - AprR
            gorot(y4)


            R4(1) = CornerA - x1
            R4(2) = y1 - CornerA
            gorot(R4)

            y1b(1) = CornerA - x1
            y1b(2) = CornerA - y1
            gorot(y1b)

            y2b(1) = x1 - CornerA
            y2b(2) = CornerA - y1
            gorot(y2b)

            R1a(1) = x1 - CornerA
            R1a(2) = y1 - CornerA
            gorot(R1a)

            x2b(1) = AprR - x1
            x2b(2) = y1 - CornerA
            gorot(x2b)



            swc.WriteLine("G00X" & Format(Xv, "0.000") & _
                "Y" & Format(Yv, "0.000"))
            ' Rapid descent stops ZFchange above Zv only when ZFchange is positive.
            If ZFchange > 0 Then
                zb = Zv + ZFchange
            Else
                zb = Zv
            End If

            swc.WriteLine("G00Z" & Format(zb, "0.000"))
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            ' The optional stop and spindle start come after the tool reaches Zv and before any XY
            ' cutting move.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            ' XY-only move at Zv to the top-left corner centre R4, where compensation is switched
            ' on next.
            swc.WriteLine("G01X" & Format(Xv + R4(1), "0.000") & _
                    "Y" & Format(Yv + R4(2), "0.000"))

            ' Offset number DNo is used here, unlike DNo2 in SikakuSiage2.
            swc.WriteLine("G01G41X" & Format(Xv + x_ar(1), "0.000") & _
                "Y" & Format(Yv + x_ar(2), "0.000") & _
                "D" & Format(DNo, "0"))
            swc.WriteLine("G03X" & Format(Xv + R_ar(1), "0.000") & _
                   "Y" & Format(Yv + R_ar(2), "0.000") & _
                   "I" & Format(y4(1) - x_ar(1), "0.000") & _
                   "J" & Format(y4(2) - x_ar(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + x4a(1), "0.000") & _
                       "Y" & Format(Yv + x4a(2), "0.000") & _
                       "I" & Format(R4(1) - R_ar(1), "0.000") & _
                       "J" & Format(R4(2) - R_ar(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + x1a(1), "0.000") & _
                   "Y" & Format(Yv + x1a(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + y1a(1), "0.000") & _
                       "Y" & Format(Yv + y1a(2), "0.000") & _
                       "I" & Format(y1b(1) - x1a(1), "0.000") & _
                       "J" & Format(y1b(2) - x1a(2), "0.000"))

            swc.WriteLine("G01X" & Format(Xv + y2a(1), "0.000") & _
                   "Y" & Format(Yv + y2a(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + x2a(1), "0.000") & _
                       "Y" & Format(Yv + x2a(2), "0.000") & _
                       "I" & Format(y2b(1) - y2a(1), "0.000") & _
                       "J" & Format(y2b(2) - y2a(2), "0.000"))

            swc.WriteLine("G01X" & Format(Xv + x3a(1), "0.000") & _
                   "Y" & Format(Yv + x3a(2), "0.000"))
            swc.WriteLine("G03X" & Format(Xv + y4a(1), "0.000") & _
                       "Y" & Format(Yv + y4a(2), "0.000") & _
                       "I" & Format(R1a(1) - x3a(1), "0.000") & _
                       "J" & Format(R1a(2) - x3a(2), "0.000"))

            ' This closes the top edge; the top-left arc then runs a second time so the exit arc
            ' starts at x4a.
            swc.WriteLine("G01X" & Format(Xv + R_ar(1), "0.000") & _
                   "Y" & Format(Yv + R_ar(2), "0.000"))

            swc.WriteLine("G03X" & Format(Xv + x4a(1), "0.000") & _
                       "Y" & Format(Yv + x4a(2), "0.000") & _
                       "I" & Format(R4(1) - R_ar(1), "0.000") & _
                       "J" & Format(R4(2) - R_ar(2), "0.000"))

            swc.WriteLine("G03X" & Format(Xv + x4(1), "0.000") & _
                "Y" & Format(Yv + x4(2), "0.000") & _
                "I" & Format(x2b(1) - x4a(1), "0.000") & _
                "J" & Format(x2b(2) - x4a(2), "0.000"))


            ' Compensation is cancelled on the move back to R4, and the tool then always retracts
            ' to RapidZ.
            swc.WriteLine("G01G40X" & Format(Xv + R4(1), "0.000") & _
                "Y" & Format(Yv + R4(2), "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))


        Catch ex As Exception
            ' The message is shown and the routine ends; lines already written stay in swc.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder in txtDir; the text changes only when the user confirms
        ' with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the settings below.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the form state to two files in Curdr each time the form closes. A failure in either
    ''' file is reported in one message in the chosen language; e.Cancel is never set, so the form
    ''' still closes.
    ''' </summary>
    Private Sub FormSikakuana2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim ii As Integer
            ' One value per line in a fixed order. Radio groups are stored as 1 or 0, and the unit
            ' group as 1, 2 or 3 (rbnUnit1, rbnUnit1000, else), so inserting or reordering lines
            ' changes the file layout.
            Dim sw As New System.IO.StreamWriter(Curdr + "\Shikaku2.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
            sw.WriteLine(txtD2.Text)
            sw.WriteLine(txtKaisu.Text)
            sw.WriteLine(txtFeed2.Text)
            sw.WriteLine(txtSpeed2.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtRr.Text)
            sw.WriteLine(txtZFchange.Text)

            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnUnit1.Checked = True Then
                sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                sw.WriteLine("2")
            Else
                sw.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnHerical.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            If rbnLeft.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile2.Text)
            sw.WriteLine(txtFile3.Text)
            If RbnDeepYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            ' These four values come from fields rather than controls, so they hold whatever the
            ' form last set.
            sw.WriteLine(ZUpFlag.ToString)
            sw.WriteLine(DwellFlag.ToString)
            sw.WriteLine(DepthPich.ToString)
            sw.WriteLine(Zup.ToString)


            ' The count precedes DwellStr(1) to DwellStr(ListCount). A ListCount of 0 writes only
            ' "0".
            sw.WriteLine(ListCount.ToString)
            For ii = 1 To ListCount
                sw.WriteLine(DwellStr(ii))
            Next
            sw.Close()

            sw = New System.IO.StreamWriter(Curdr + "\ShikakuData2.ini")
            Try
            ' Reading rows overwrites the shared Xv through Fv and Num2, so after closing they
            ' hold the last row read.
            Num2 = DataGridView1.RowCount
            Dim i As Integer
            For i = 0 To Num2 - 1
                ' Cell values are converted implicitly. A blank cell reads as zero, and
                ' non-numeric text throws, which closes the file in Finally and reaches the outer
                ' Catch.
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Wv = DataGridView1.Item(4, i).Value
                Hv = DataGridView1.Item(5, i).Value
                Rv = DataGridView1.Item(6, i).Value
                Ev = DataGridView1.Item(7, i).Value
                Fv = DataGridView1.Item(8, i).Value
                ' Saving stops at the first row whose X, Y, Z, W and H are all zero; that row and
                ' all later ones are dropped. A, R, E and F are not tested, so a row of zeros with
                ' an angle of 45 still ends the list.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                    Exit For
                End If
                ' Nine values per line, separated by single spaces, in the default number-to-text
                ' form.
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av & " " & Wv & " " & Hv & " " & Rv & " " & Ev & " " & Fv)


            Next
            Finally
                ' The data file is closed even when a row fails to convert.
                sw.Close()
            End Try

        Catch ex As Exception
            ' English picks the language of the error message.
            If English = True Then
                MsgBox(Curdr + "Shikaku2.ini or ShikakuData2.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr + "Shikaku2.ini または、ShikakuData2.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub


End Class
