' Turns rows of DataGridView1 into outline records and lets the user overwrite columns of those
' rows in bulk. The two routines share the field Num: btnInputZ_Click sets it to the number of
' rows before the first row whose X, Y, Z, W and H are all zero, and ZukeiPlot2 walks rows 0 to
' Num-1. Values for each row pass through shared fields such as Xv, Zv, Tate, Yoko and CornerR
' rather than through parameters. ZukeiPlot2 writes text records to File9 in the Curdr folder and
' sends corner points to Area1.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each counted row, writes one closed outline at the row's Z and a second outline at depth
    ''' Zy, then writes a final "-9999" line. Each outline chains end to end: "1011" records join
    ''' xy10→xy3, xy4→xy5, xy6→xy7 and xy8→xy9, and "-9988" records with a center and CornerR join
    ''' xy3→xy4, xy5→xy6, xy7→xy8 and xy9→xy10. With Num = 0 the file holds only "-9999".
    ''' </summary>
    Private Sub ZukeiPlot2(ByVal flag As Integer)
        Dim i As Integer, Zy As Double
        ' The writer opens before Try, so a failed open skips the Finally block; once the writer
        ' is open, Finally closes it even if a row throws, and the file then ends without "-9999".
        Ssw = New System.IO.StreamWriter(Curdr + "\File9")
        Try

        Area1.clear()

        For i = 0 To Num - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            Wv = DataGridView1(4, i).Value
            Hv = DataGridView1(5, i).Value
            Rv = DataGridView1(6, i).Value
            Ev = DataGridView1(7, i).Value
            Fv = DataGridView1(8, i).Value
            Angle = Av
            Yoko = Wv
            Tate = Hv
            CornerR = Rv

            ' flag chooses the column that sets the lower outline's depth: flag 1 uses column 7
            ' (Ev), and any other value uses column 8 (Fv). For Zv = 10, Ev = 3 and Fv = 5, Zy is
            ' 7 with flag 1 and 5 otherwise.
            If flag = 1 Then
                Zy = Zv - Ev
            Else
                Zy = Zv - Fv
            End If

            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " 1.0")

            ' The lines below use xy3–xy10 and cnt2–cnt5 as offsets from (Xv, Yv) as they stand
            ' after this call.
            Kakudo(Tate, Yoko, CornerR, 0, 0)

            ' Each point takes the X of one offset and the Y of its neighbour, both shifted by
            ' CutR, so the four points frame the outline.
            Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, Zv)
            Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, Zv)
            Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, Zv)
            Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, Zv)

            Ssw.WriteLine("1011")
            ' Because + binds tighter than &, each coordinate is summed before it becomes text,
            ' and each number is formatted with the current culture.
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv)

            Ssw.WriteLine("-9988")
            ' The constant 3 goes unchanged into every "-9988" record. The endpoints must match
            ' the ends of the adjacent "1011" lines, or the chain breaks.
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " " & 3 & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " " & 3 & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

            '2段目底面 下のデータ
            Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, Zy)
            Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, Zy)
            Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, Zy)
            Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, Zy)

            ' These are the same eight records as above with Zy in place of Zv, so the two
            ' outlines differ only in height.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zy & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zy)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zy & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zy)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zy & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zy)

            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zy & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zy)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zy & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zy)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " " & 3 & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zy & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zy)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zy & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zy)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " " & 3 & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zy & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zy)
        Next
        Ssw.WriteLine("-9999")
        Finally
            Ssw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Recounts the data rows into Num, reports the count, then copies each non-empty box into its
    ''' column for those rows.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim Ss As Integer, Sv As Double

        ' And evaluates all seven tests, so the handler stops only when every box is empty; one
        ' filled box is enough to proceed.
        If TextZ.Text = "" And TextA.Text = "" And TextW.Text = "" And TextH.Text = "" And textCR.Text = "" And TextR.Text = "" And TextF.Text = "" Then
            '入力する値がありません
            If English = True Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' Validation runs before any grid change, so a rejected entry leaves the grid untouched.
        If Not NumbersOnly(TextZ, TextA, TextW, TextH, textCR, TextR, TextF) Then Exit Sub

        Num = 0
        Num2 = DataGridView1.RowCount

        'データの行数
        For Ss = 0 To Num2 - 1
            ' These reads also store the row in the shared fields, so after the loop the fields
            ' hold the last row examined.
            Xv = DataGridView1(0, Ss).Value
            Yv = DataGridView1(1, Ss).Value
            Zv = DataGridView1(2, Ss).Value
            Av = DataGridView1(3, Ss).Value
            Wv = DataGridView1(4, Ss).Value
            Hv = DataGridView1(5, Ss).Value
            Rv = DataGridView1(6, Ss).Value
            Ev = DataGridView1(7, Ss).Value
            Fv = DataGridView1(8, Ss).Value

            ' Only X, Y, Z, W and H mark the end of data; A, R, E and F are ignored. If rows 0–2
            ' are filled and row 3 is zero, Num is 3, and later rows are neither counted nor
            ' updated.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then Exit For

            Num = Num + 1

        Next Ss

        ' Num was reset to 0 before counting, so leaving here keeps it 0 for ZukeiPlot2.
        If Num = 0 Then
            '切削データがありません
            If English = True Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Exit Sub
        Else
            '切削データは
            If English = True Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If

        End If

        ' Only the first Num rows are overwritten, and an empty box leaves its column as it is.
        ' TextR fills column 7 (read as Ev), not the corner radius, which comes from textCR.
        For Ss = 0 To Num - 1
            If TextZ.Text <> "" Then
                ' The text converts implicitly to Double, relying on NumbersOnly having accepted
                ' it.
                Sv = TextZ.Text
                DataGridView1(2, Ss).Value = Sv
            End If

            If TextA.Text <> "" Then
                Sv = TextA.Text
                DataGridView1(3, Ss).Value = Sv
            End If

            If TextW.Text <> "" Then
                Sv = TextW.Text
                DataGridView1(4, Ss).Value = Sv
            End If

            If TextH.Text <> "" Then
                Sv = TextH.Text
                DataGridView1(5, Ss).Value = Sv
            End If

            If textCR.Text <> "" Then
                Sv = textCR.Text
                DataGridView1(6, Ss).Value = Sv
            End If

            If TextR.Text <> "" Then
                Sv = TextR.Text
                DataGridView1(7, Ss).Value = Sv
            End If

            If TextF.Text <> "" Then
                Sv = TextF.Text
                DataGridView1(8, Ss).Value = Sv
            End If

        Next Ss

    End Sub

End Class
