' Lets the user fill and maintain a four-column grid of X, Y, Z and A values, which ends at the
' first row whose four values are all zero: rows can be loaded from a text file, saved back to
' one, typed in, inserted or cleared. The same all-zero row ends the scans in btnInputZ_Click and
' btnWrite_Click, and btnRead_Click skips all-zero lines for this reason. The edit buttons build a
' file path from txtDir and a file-name box, store it in the form-level fields FilePath, FilePath2
' and FilePath3, and open it in the UseEditor program. The time buttons then check that FilePath
' or FilePath2 names an existing file, run analysis(0) and DispModule.GetNcTime, and show
' FormNcTime. Counters and cell values pass through form-level fields such as Num, Num2, Xv, Yv,
' Zv, Av and Ssr, so each handler sets them before it uses them.
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Sub btnInputZ_Click(sender As Object, e As EventArgs) Handles btnInputZ.Click
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If


        Dim i As Integer
        Dim Zvalue As Double
        Dim AR As Double

        ' The text boxes are converted to Double implicitly, so text that is not a number throws
        ' here and the handler stops before any cell changes.
        Try
            If TextZ.Text <> "" Then
                Zvalue = TextZ.Text
            End If

            If TextA.Text <> "" Then
                AR = TextA.Text
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try


        ' Num counts the rows before the first all-zero row. For example, if rows 0 to 2 hold data
        ' and row 3 is all zeros, Num is 3.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next

        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        ' Only the columns whose text box is filled are overwritten (2 for Z, 3 for A), and only
        ' in the counted rows, so anything after the all-zero row is left alone.
        For i = 0 To Num - 1
            If TextZ.Text <> "" Then
                DataGridView1.Item(2, i).Value = Zvalue
            End If
            If TextA.Text <> "" Then
                DataGridView1.Item(3, i).Value = AR
            End If
        Next
    End Sub

    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        Dim ReadData As String
        Dim Tdata() As Double
        Dim ScaleV As Double
        Dim rtn As Boolean
        Dim SKcounter As Integer

        ' This gives indices 0 to 4, and only indices 1 to 4 are read below as X, Y, Z and A.
        ReDim Tdata(4)

        Try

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


            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If


            ReadData = OpenFileDialog1.FileName

            ' The unit radio buttons pick the factor passed to GetData: 1 for rbnUnit1, 1/1000 for
            ' rbnUnit1000 and 1/100 otherwise.
            If DataUnit = 2 Then
                ScaleV = 1.0# / 1000.0#
            ElseIf DataUnit = 3 Then
                ScaleV = 1.0# / 100.0#
            Else
                ScaleV = 1.0#
            End If

            Ssr = New System.IO.StreamReader(ReadData)

            ' Writing starts at the grid's last row index. Each accepted line first adds a row and
            ' then fills the row at SKcounter, which then moves forward by one.
            SKcounter = DataGridView1.RowCount - 1
            Dim SKcounter0 As Integer = SKcounter

            Do

                'ファイルから１行読込
                ReadData = Ssr.ReadLine()

                If ReadData Is Nothing Then Exit Do

                rtn = GetData(ScaleV, NCflag, ReadData, 4, Tdata)
                ' Lines that GetData rejects are skipped silently and are not counted.
                If rtn = False Then GoTo Continu

                ' An all-zero line is skipped because that row would end the scans in
                ' btnInputZ_Click and btnWrite_Click.
                If Tdata(1) = 0 And Tdata(2) = 0 And Tdata(3) = 0 And Tdata(4) = 0 Then GoTo Continu
                DataGridView1.Rows.Add()

                DataGridView1.Item(0, SKcounter).Value = Tdata(1)
                DataGridView1.Item(1, SKcounter).Value = Tdata(2)
                DataGridView1.Item(2, SKcounter).Value = Tdata(3)
                DataGridView1.Item(3, SKcounter).Value = Tdata(4)
                SKcounter = SKcounter + 1

Continu:
            Loop Until ReadData Is Nothing
            Ssr.Close()
            If English Then
                ' SKcounter is the next free row index, so the rows that were already in the grid
                ' are taken off the count.
                MsgBox((SKcounter - SKcounter0) & " lines are read.")
            Else
                MsgBox((SKcounter - SKcounter0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Ssr is a form field, so it is closed here when an exception leaves the loop with the
            ' file still open.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub txtDia_TextChanged(sender As Object, e As EventArgs) Handles txtDia.TextChanged
        LblDia2.Text = txtDia.Text
    End Sub

    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim Rx As Integer
        Dim Ry As Integer
        ' The cell comes from CurrentCellAddress rather than from e. The colours saved in
        ' OrgColorB and OrgColorF are restored by DataGridView1_CellEndEdit.
        Rx = DataGridView1.CurrentCellAddress.X
        Ry = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1.Item(Rx, Ry).Style.BackColor
        OrgColorF = DataGridView1.Item(Rx, Ry).Style.ForeColor

        DataGridView1.Item(Rx, Ry).Style.BackColor = Color.Aqua
        DataGridView1.Item(Rx, Ry).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim Rx As Integer
        Dim Ry As Integer
        Rx = DataGridView1.CurrentCellAddress.X
        Ry = DataGridView1.CurrentCellAddress.Y

        ' These are the colours the matching CellBeginEdit saved, so begin and end must refer to
        ' the same current cell.
        DataGridView1.Item(Rx, Ry).Style.BackColor = OrgColorB
        DataGridView1.Item(Rx, Ry).Style.ForeColor = OrgColorF
    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        Dim currentRowIndex As Integer = DataGridView1.CurrentCell.RowIndex
        ' The new row goes above the current one, with "0" in its first cell. This relies on a
        ' current cell being set.
        DataGridView1.Rows.Insert(currentRowIndex, "0")
    End Sub

    Private Sub btnEditC_Click(sender As Object, e As EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            ' The path is kept in FilePath3 so it outlives this handler.
            FilePath3 = txtDir.Text & "\" & txtFile3.Text
            ' All quotes are removed from the path and the result is wrapped in one pair, so a
            ' path with spaces reaches the editor as a single argument.
            Shell(UseEditor & " """ & FilePath3.Replace("""", "") & """ ", vbNormalFocus)
        End If
    End Sub

    Private Sub btnEditR_Click(sender As Object, e As EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            ' FilePath is the same field that BtnTimeA_Click checks and reads.
            FilePath = txtDir.Text & "\" & txtFile.Text
            Shell(UseEditor & " """ & FilePath.Replace("""", "") & """ ", vbNormalFocus)
        End If
    End Sub

    Private Sub btnEditF_Click(sender As Object, e As EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            ' FilePath2 is the same field that BtnTimeS_Click checks and reads.
            FilePath2 = txtDir.Text & "\" & txtFile2.Text
            Shell(UseEditor & " """ & FilePath2.Replace("""", "") & """ ", vbNormalFocus)
        End If
    End Sub

    Private Sub BtnTimeA_Click(sender As Object, e As EventArgs) Handles BtnTimeA.Click
        Dim frmt As New FormNcTime
        ' analysis(0) runs before the file check, and a False result stops the handler.
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) is set to RapidZ before GetNcTime runs.
        Pmd(3) = RapidZ

        'ＮＣを読み込み ==============================================================
        If DispModule.GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frmt.LblFile.Text = txtFile.Text
        ' The form is shown modally and disposed once it closes.
        frmt.ShowDialog()
        frmt.Dispose()
    End Sub

    Private Sub BtnTimeS_Click(sender As Object, e As EventArgs) Handles BtnTimeS.Click
        Dim frmt As New FormNcTime
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ

        'ＮＣを読み込み ==============================================================
        If DispModule.GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        frmt.LblFile.Text = txtFile2.Text
        frmt.ShowDialog()
        frmt.Dispose()
    End Sub

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        Try
            SaveFileDialog1.FileName = "NagaAnaData"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Dim i As Integer
            Using sw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            Num2 = DataGridView1.RowCount
            ' Each row is written as four values separated by spaces, and writing stops at the
            ' first all-zero row, the same rule btnInputZ_Click uses.
            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            sw.Close()
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
