' Keeps the form's grid of X, Y, Z and A rows as the shared working data and draws and records
' outlines from it. btnRead appends rows parsed from a text file, btnInputZ counts the leading
' rows into Num and can overwrite their Z or A column, and btnWrite saves the rows to a file.
' ZukeiPlot loops over those first Num rows, plotting four offset corner points at two heights and
' writing the matching records to File9. The remaining handlers open the three NC files in an
' editor, run GetNcTime on the roughing or finish file, and colour a cell while it is being
' edited.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    '同じデータで傾斜方向ずらして加工する図示プログラム
    ' ByVal CutA は Ａカット量
    Private Sub ZukeiPlot(ByVal CutA As Double, ByVal flag As Integer)
        Dim i As Integer
        Dim ZukeiZ As Double

        ' File9 under Curdr is overwritten on each call, and the Finally block closes it even when
        ' a grid read or Kakudo throws partway through.
        Ssw = New StreamWriter(Curdr + "\File9")
        Try
        Area1.clear()
        ' Only the first Num rows are used. Under Option Strict Off a cell that cannot be read as
        ' a number raises an exception, which leaves this Sub after File9 is closed.
        For i = 0 To Num - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            Angle = Av
            ' A flag of 1 lowers the second outline by RoughH, and any other value lowers it by
            ' FinishH. For example, Zv = 10 with RoughH = 2 gives ZukeiZ = 8.
            If flag = 1 Then
                ZukeiZ = Zv - RoughH
            Else
                ZukeiZ = Zv - FinishH
            End If
            ' Each record is a code line followed by a data line. The 1014 record carries the
            ' row's X, Y, Z, the cut amount and a fixed 1.0.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutA & " 1.0")
            ' The xy3, xy6, xy7, xy10, cnt2 and cnt4 offsets read below are used immediately after
            ' this call to Kakudo, relative to the row's Xv and Yv.
            Call Kakudo(Tate, Yoko, CornerR, 0)
            ' Each plotted corner is pushed outward by CutA: xy3 and xy6 move by -CutA in X, xy7
            ' and xy10 by +CutA, and the Y sign follows the same pattern. For example, xy3 = (-5,
            ' 5) with CutA 0.5 at the origin plots (-5.5, 5.5).
            Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, Zv)
            Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, Zv)
            Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, Zv)
            Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, Zv)

            ' The 1011 records hold two XYZ points each, xy10 to xy3 and then xy6 to xy7. Unlike
            ' the plotted points, they are written without the CutA offset.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)
            ' Each -9988 record holds a centre, CornerR, a fixed 3 and two XYZ points. The
            ' pairings are cnt2 with xy3 to xy6, and cnt4 with xy7 to xy10.
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)


            ' The same four points and records are repeated at ZukeiZ, so each row produces one
            ' outline at Zv and a second one lowered by RoughH or FinishH.
            Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, ZukeiZ)
            Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, ZukeiZ)
            Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, ZukeiZ)
            Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, ZukeiZ)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZukeiZ & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZukeiZ)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZukeiZ & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZukeiZ)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZukeiZ & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZukeiZ)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZukeiZ & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZukeiZ)

        Next
        ' A single -9999 record follows the records of all rows.
        Ssw.WriteLine("-9999")
        Finally
            Ssw.Close()
        End Try
    End Sub



    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim I As Integer

        Dim ZZ As Double     '掘り下げる高さ
        Dim AA As Double
        ' Only both boxes being empty aborts, and either box alone is enough to continue.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' The text converts implicitly under Option Strict Off, and non-numeric entry raises
        ' InvalidCastException, which is shown and ends the handler.
        Try
            If TextZ.Text <> "" Then ZZ = TextZ.Text
            If TextA.Text <> "" Then AA = TextA.Text
        Catch ex As InvalidCastException
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Num counts rows up to the first one whose four values are all zero, and later rows are
        ' ignored even if they hold data. An empty cell's Nothing converts to 0, so a blank row
        ' also ends the count.
        Num = 0
        Num2 = DataGridView1.RowCount
        For I = 0 To Num2 - 1
            Xv = DataGridView1(0, I).Value
            Yv = DataGridView1(1, I).Value
            Zv = DataGridView1(2, I).Value
            Av = DataGridView1(3, I).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        Else
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If
        ' Only the column whose box was filled is overwritten, and only for the counted rows. For
        ' example, ZZ = -3 with Num = 5 sets column 2 of rows 0 to 4 to -3.
        For I = 0 To Num - 1
            If TextZ.Text <> "" Then
                DataGridView1(2, I).Value = ZZ
            End If
            If TextA.Text <> "" Then
                DataGridView1(3, I).Value = AA
            End If
        Next
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim FileName As String
        Dim LinA As String
        Dim data(4) As Double

        Try
            ' The choice of radio button maps DataUnit 1, 2 or 3 to a Unit of 1, 0.001 or 0.01
            ' below, and that Unit is passed to GetData for every line.
            If rbnUnit1.Checked = True Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If
            If rbnNC.Checked = True Then
                NCflag = 1
            Else
                NCflag = 0
            End If
            If OpenFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If
            FileName = OpenFileDialog1.FileName
            Dim Unit As Double
            If DataUnit = 2 Then
                Unit = 0.001
            ElseIf DataUnit = 3 Then
                Unit = 0.01
            Else
                Unit = 1
            End If
            Ssr = New StreamReader(FileName)
            ' Rows are appended after the existing ones. Each Rows.Add row is filled at index cnt,
            ' and cnt - cnt0 gives the number of rows added.
            Dim cnt As Integer = DataGridView1.RowCount - 1
            Dim cnt0 As Integer = cnt
            Do
                LinA = Ssr.ReadLine
                If LinA Is Nothing Then Exit Do
                ' GetData fills data(1) to data(4), and data(0) is not used. Lines it rejects are
                ' skipped, as are all-zero results, since an all-zero row would end the counts in
                ' btnInputZ and btnWrite.
                If GetData(Unit, NCflag, LinA, 4, data) = True Then
                    If Not (data(1) = 0 And data(2) = 0 And data(3) = 0 And data(4) = 0) Then
                        DataGridView1.Rows.Add()
                        DataGridView1(0, cnt).Value = data(1)
                        DataGridView1(1, cnt).Value = data(2)
                        DataGridView1(2, cnt).Value = data(3)
                        DataGridView1(3, cnt).Value = data(4)
                        cnt = cnt + 1
                    End If
                End If
            Loop Until LinA Is Nothing
            Ssr.Close()
            If English Then
                MsgBox((cnt - cnt0) & " lines are read.")
            Else
                MsgBox((cnt - cnt0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
            Exit Sub
        End Try
    End Sub



    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub


    ''' <summary>
    ''' The cell's original colours are kept in the shared OrgColorB and OrgColorF fields, so
    ''' restoring them in CellEndEdit depends on only one cell being edited at a time. The cell is
    ''' located from CurrentCellAddress rather than from e.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim x, y As Integer   'カレントセルのX,Y位置を取得
        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1(x, y).Style.BackColor   'セルの背景色
        OrgColorF = DataGridView1(x, y).Style.ForeColor      'セルの前景色

        DataGridView1(x, y).Style.BackColor = Color.Aqua
        DataGridView1(x, y).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim x, y As Integer   'カレントセルのX,Y位置を取得
        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y

        DataGridView1(x, y).Style.BackColor = OrgColorB
        DataGridView1(x, y).Style.ForeColor = OrgColorF
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim x As Integer
        Dim newvalue As Object

        ' The new row is inserted above the current row, with "0" in its first cell and the other
        ' cells empty.
        x = DataGridView1.CurrentCell.RowIndex
        newvalue = "0"
        DataGridView1.Rows.Insert(x, newvalue)

    End Sub

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Besides launching the editor, this updates the shared FilePath3 field. UseEditor is
        ' started with the quoted path and is not waited for.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        Call Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' This sets the shared FilePath, which BtnTimeA also checks, and opens the file in
        ' UseEditor without waiting.
        FilePath = txtDir.Text & "\" & txtFile.Text

        Call Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' This sets the shared FilePath2, which BtnTimeS also checks, and opens the file in
        ' UseEditor without waiting.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text

        Call Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim newform As New FormNcTime

        ' If analysis(0) returns False, nothing else runs.
        If analysis(0) = False Then
            Exit Sub
        End If
        ' analysis(0) has just set FilePath from the current text boxes.
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) is set to RapidZ before GetNcTime runs, and a return value of 1 stops the handler
        ' before the time form is shown.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If


        newform.LblFile.Text = txtFile.Text
        ' The time form is shown modally and disposed when it closes, with the file name taken
        ' from the text box rather than the full path.
        newform.ShowDialog()
        newform.Dispose()
    End Sub


    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        ' This follows the same steps as BtnTimeA, but for the finish file in FilePath2 and
        ' txtFile2.
        Dim newform As New FormNcTime

        If analysis(0) = False Then
            Exit Sub
        End If
        ' FilePath2 likewise comes from analysis(0).
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        newform.LblFile.Text = txtFile2.Text
        newform.ShowDialog()
        newform.Dispose()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim i As Integer
        Dim Ssw2 As StreamWriter = Nothing

        Try
            ' The save dialog suggests KeyData as the file name, and cancelling writes nothing.
            SaveFileDialog1.FileName = "KeyData"
            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If

            Ssw2 = New StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount
            ' Rows are written as space-separated X Y Z A lines until the first all-zero or blank
            ' row, matching the count rule in btnInputZ.
            For i = 0 To Num2 - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                Ssw2.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            Ssw2.Close()
        Catch ex As Exception
            ' On failure the partly written file is closed and the error message is shown.
            If Ssw2 IsNot Nothing Then Ssw2.Close()
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub


End Class
