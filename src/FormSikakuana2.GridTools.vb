' Loads, edits and saves the rows of a nine-column grid of numbers, opens NC text files in an
' external editor, and starts NC time calculations from this form. btnRead_Click parses each line
' of a chosen file through GetData and appends non-empty rows, and btnWrite_Click writes the grid
' back as space-separated lines in the same column order. The edit buttons join txtDir with a file
' name into FilePath, FilePath2 or FilePath3, and the time buttons later check FilePath and
' FilePath2 before calling GetNcTime. CellBeginEdit and CellEndEdit share OrgColorB and OrgColorF
' to highlight the cell being edited and then restore its colours.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim data As String
        Dim strFilePath As String
        ' GetData is asked for 9 values and they are read from indices 1 to 9, so index 0 of this
        ' array is never copied to the grid.
        Dim Pmd0(9) As Double
        Try
            ' The unit radio buttons are mapped to DataUnit 1, 2 or 3. That value, rather than the
            ' buttons, later picks Uk for GetData.
            If rbnUnit1.Checked = True Then
                CommonModule.DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                CommonModule.DataUnit = 2
            Else
                CommonModule.DataUnit = 3
            End If
            ' NCflag is 1 only when rbnNC is checked, and it is passed straight to GetData for
            ' every line of the file.
            If rbnNC.Checked = True Then
                CommonModule.NCflag = 1
            Else
                CommonModule.NCflag = 0
            End If
            'ファイルを開くダイアログボックスを表示する
            If OpenFileDialog1.ShowDialog() = _
                System.Windows.Forms.DialogResult.Cancel Then
                '「キャンセル」がクリックされた時は、処理を中止する
                Exit Sub
            End If
            'OKボタンがクリックされたとき、選択されたファイル名を取得する
            strFilePath = OpenFileDialog1.FileName

            Dim Uk As Double
            ' DataUnit 2 gives Uk = 0.001, DataUnit 3 gives 0.01, and anything else gives 1.
            If CommonModule.DataUnit = 2 Then
                Uk = 0.001
            ElseIf CommonModule.DataUnit = 3 Then
                Uk = 0.01
            Else
                Uk = 1
            End If

            Ssr = New System.IO.StreamReader(strFilePath)

            ' i starts at RowCount - 1 so it names the row that Rows.Add appends, assuming the
            ' grid's last row is the new-row line. Loaded rows follow any rows already in the
            ' grid, and the count shown at the end is i - i0, the rows just read.
            Dim i As Integer = DataGridView1.RowCount - 1
            Dim i0 As Integer = i
            Do
                'ファイルの読み込み
                data = Ssr.ReadLine()
                ' ReadLine returns Nothing only at end of file, so blank lines still go through
                ' GetData.
                If data Is Nothing Then
                    Exit Do
                End If
                ' A False result from GetData drops the line without adding a row or advancing i.
                Dim sw As Boolean = GetData(Uk, CommonModule.NCflag, data, 9, Pmd0) '座標値データを抽出→Pmd0()へ格納
                If sw = True Then
                    ' Only the first six values decide whether a line is empty. A parsed line
                    ' whose values 1 to 6 are all zero is skipped and is left out of the count,
                    ' even if values 7 to 9 are not zero.
                    If Not (Pmd0(1) = 0 And Pmd0(2) = 0 And Pmd0(3) = 0 And Pmd0(4) = 0 And Pmd0(5) = 0 And Pmd0(6) = 0) Then
                        DataGridView1.Rows.Add()
                        DataGridView1(0, i).Value = Pmd0(1)
                        DataGridView1(1, i).Value = Pmd0(2)
                        DataGridView1(2, i).Value = Pmd0(3)
                        DataGridView1(3, i).Value = Pmd0(4)
                        DataGridView1(4, i).Value = Pmd0(5)
                        DataGridView1(5, i).Value = Pmd0(6)
                        DataGridView1(6, i).Value = Pmd0(7)
                        DataGridView1(7, i).Value = Pmd0(8)
                        DataGridView1(8, i).Value = Pmd0(9)
                        i = i + 1
                    End If
                End If
            Loop

            'ファイルを閉じる
            Ssr.Close()
            If CommonModule.English Then
                MsgBox(CStr(i - i0) & " lines are read.")
            Else
                MsgBox(CStr(i - i0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            ' On any error the message is shown and the reader is closed. Rows added before the
            ' error stay in the grid, and no count is shown.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub


    ''' <summary>
    ''' The cell's current colours are stored in form fields before the highlight is applied.
    ''' CellEndEdit puts them back, so each begin must be followed by its own end before another
    ''' cell is edited. The cell is found through CurrentCellAddress, not through e.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim ColN, RowN As Integer
        ColN = DataGridView1.CurrentCellAddress.X
        RowN = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(ColN, RowN).Style.BackColor
        OrgColorF = DataGridView1.Item(ColN, RowN).Style.ForeColor
        DataGridView1.Item(ColN, RowN).Style.BackColor = Color.Aqua
        DataGridView1.Item(ColN, RowN).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim ColN, RowN As Integer
        ColN = DataGridView1.CurrentCellAddress.X
        RowN = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(ColN, RowN).Style.BackColor = OrgColorB
        DataGridView1.Item(ColN, RowN).Style.ForeColor = OrgColorF
    End Sub


    ''' <summary>
    ''' The new row goes above the current row, with "0" in its first cell. A current cell must
    ''' exist, because CurrentCell.RowIndex is read without a check.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim x As Integer
        Dim Blank = "0"
        '行を挿入
        x = DataGridView1.CurrentCell.RowIndex
        DataGridView1.Rows.Insert(x, Blank)
    End Sub

    ''' <summary>
    ''' The editor command is CommonModule.UseEditor followed by the path in double quotes, so a
    ''' path with spaces reaches the editor as one argument. FilePath3 keeps the joined path after
    ''' the call.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        Shell(CommonModule.UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath is set only when this button is clicked, and BtnTimeA_Click reads the stored
        ' value later. Changing txtDir or txtFile afterwards has no effect until this button is
        ' clicked again.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(CommonModule.UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath2 is the path that BtnTimeS_Click checks and passes to GetNcTime.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(CommonModule.UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim Frm As New FormNcTime
        ' The whole time calculation runs only when analysis(0) returns True; otherwise the click
        ' does nothing visible.
        If (analysis(0)) Then
            If System.IO.File.Exists(FilePath) = False Then      'FILEがあるかないか
                If CommonModule.English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' Pmd(3) is set from CommonModule.RapidZ on every click, before GetNcTime is called.
            Pmd(3) = CommonModule.RapidZ
            Dim fr As Integer
            fr = GetNcTime(FilePath)
            ' A return value of 1 from GetNcTime means an error; the message is shown and
            ' FormNcTime is not opened.
            If fr = 1 Then
                If CommonModule.English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            ' The result form is modal and is disposed after it closes.
            Frm.LblFile.Text = txtFile.Text
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim Frm As New FormNcTime
        If (analysis(0)) Then
            ' This is the same sequence as BtnTimeA_Click, but it uses FilePath2 and shows
            ' txtFile2 as the label.
            If System.IO.File.Exists(FilePath2) = False Then      'FILEがあるかないか
                If CommonModule.English Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            Pmd(3) = CommonModule.RapidZ
            Dim fr As Integer
            fr = GetNcTime(FilePath2)
            If fr = 1 Then
                If CommonModule.English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            Frm.LblFile.Text = txtFile2.Text
            Frm.ShowDialog()
            Frm.Dispose()
        End If
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim objWriter As System.IO.StreamWriter = Nothing

        Try
            SaveFileDialog1.FileName = "ShikakuData2"
            'ダイアログボックスを表示する
            If SaveFileDialog1.ShowDialog() = _
                System.Windows.Forms.DialogResult.Cancel Then
                '「キャンセル」がクリックされたとき
                Exit Sub
            End If

            objWriter = New System.IO.StreamWriter(SaveFileDialog1.FileName)


            ' RowCount also counts the grid's new-row line, so the loop can reach that last row
            ' unless an all-zero row stops it first.
            CommonModule.Num2 = DataGridView1.RowCount
            For i = 0 To CommonModule.Num2 - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                Wv = DataGridView1(4, i).Value
                Hv = DataGridView1(5, i).Value
                Rv = DataGridView1(6, i).Value
                Ev = DataGridView1(7, i).Value
                Fv = DataGridView1(8, i).Value

                ' Writing stops at the first row whose X, Y, Z, W and H values are all zero, and
                ' no rows after it are saved. The values A, R, E and F are not part of this check.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                    Exit For
                End If
                ' The values are written in grid column order, separated by single spaces, which
                ' is the same order btnRead_Click places them into columns 0 to 8.
                objWriter.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av & " " & Wv & " " & Hv & " " & Rv & " " & Ev & " " & Fv)

            Next i
            'ファイルを閉じる
            objWriter.Close()
        Catch ex As Exception
            ' The writer is closed before the message is shown, so lines already written are
            ' flushed to the file.
            If objWriter IsNot Nothing Then objWriter.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSet.Click
        Dim Frm As New FormDeepSet
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Choosing deep mode sets DeepMode to 1 and enables BtnSet, which opens FormDeepSet. RbnDeepNo
    ''' reverses both.
    ''' </summary>
    Private Sub RbnDeepYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepYes.CheckedChanged
        If RbnDeepYes.Checked = True Then
            CommonModule.DeepMode = 1
            BtnSet.Enabled = True
        End If
    End Sub

    Private Sub RbnDeepNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepNo.CheckedChanged
        If RbnDeepNo.Checked = True Then
            CommonModule.DeepMode = 0
            BtnSet.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' LblDia2 copies txtDia on every keystroke, including when the box is empty.
    ''' </summary>
    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        LblDia2.Text = txtDia.Text
    End Sub


End Class
