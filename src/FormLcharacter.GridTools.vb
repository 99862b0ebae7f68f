' Handles the buttons and grid events of a form that keeps a four-column grid of X, Y, Z and A
' values. It loads points from a text file, saves them, bulk-sets Z or A, inserts and clears rows,
' and highlights a cell while it is being edited. It can also open files in an external editor and
' show an NC time dialog. When btnInputZ_Click or btnWrite_Click scans the grid, it stops at the
' first row whose four values are all zero, so that row acts as an end marker. The handlers share
' class fields declared outside this file: btnEditR_Click and btnEditF_Click set FilePath and
' FilePath2, which the time buttons then check.
Imports System.IO

Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites column 2 (Z) and/or column 3 (A) of every data row above the end marker with the
    ''' typed value; a box left empty leaves its column unchanged.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If
        Dim Data1 As Double
        Dim Data2 As Double
        Try
            ' Each box is parsed only if it is filled, so an empty box never reaches CDbl and its
            ' Data variable stays unused.
            If Not TextZ.Text = "" Then
                ' CDbl throws on non-numeric text; the message is shown and nothing is changed.
                Data1 = CDbl(TextZ.Text)
            End If
            If Not TextA.Text = "" Then
                Data2 = CDbl(TextA.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Counts the data rows by scanning down to the first all-zero row. For example, rows
        ' (1,2,0,0), (3,4,0,0), (0,0,0,0), (5,6,0,0) give Num = 2, and the fourth row is never
        ' touched.
        Num = 0      'No data
        Num2 = DataGridView1.RowCount             ' 最大行
        For i As Integer = 0 To Num2 - 1
            Xv = CDbl(DataGridView1.Item(0, i).Value)   ' Ｘ
            Yv = CDbl(DataGridView1.Item(1, i).Value)   ' Ｙ
            Zv = CDbl(DataGridView1.Item(2, i).Value)   ' Ｚ
            Av = CDbl(DataGridView1.Item(3, i).Value)   ' Ａ
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num += 1
        Next
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' The count is shown before the grid is changed, so the user sees how many rows will be
        ' overwritten.
        If English Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        For i As Integer = 0 To Num - 1
            If Not TextZ.Text = "" Then
                DataGridView1.Item(2, i).Value = Data1
            End If
            If Not TextA.Text = "" Then
                DataGridView1.Item(3, i).Value = Data2
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads a text file line by line, turns each line into Pmd(1)..Pmd(4) with GetData, and
    ''' appends the results as new grid rows; Pmd(0) is not used here.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim FName As String
        Dim Gdata As String
        Dim Pmd(4) As Double

        Try
            ' 単位／座標指定
            If rbnUnit1.Checked = True Then
                ' DataUnit 1, 2 and 3 become a scale SftUnit of 1, 0.001 and 0.01, which is passed
                ' to GetData together with NCflag.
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

            FName = OpenFileDialog1.FileName
            '単位設定
            Dim SftUnit As Double
            If DataUnit = 2 Then
                SftUnit = 0.001
            ElseIf DataUnit = 3 Then
                SftUnit = 0.01
            Else
                SftUnit = 1
            End If

            Ssr = New StreamReader(FName)
            Dim cnt As Integer
            ' cnt0 keeps the starting index, so cnt - cnt0 is the number of rows added. For
            ' example, with 3 rows cnt starts at 2, and two accepted lines end it at 4, so the
            ' message reports 2.
            cnt = Me.DataGridView1.RowCount - 1
            Dim cnt0 As Integer = cnt
            Do
                Gdata = Ssr.ReadLine '１行読み込み

                If Gdata Is Nothing Then Exit Do

                ' A line is added only when GetData returns True. An all-zero result is skipped as
                ' well, because it would become an end marker and hide any later rows from the
                ' grid scans.
                If GetData(SftUnit, NCflag, Gdata, 4, Pmd) = True Then
                    If Pmd(1) = 0 And Pmd(2) = 0 And Pmd(3) = 0 And Pmd(4) = 0 Then
                        GoTo NEXTDATA
                    End If
                    ' The row is added first, and its cells at index cnt are filled afterwards.
                    Me.DataGridView1.Rows.Add()
                    DataGridView1.Item(0, cnt).Value = Pmd(1)
                    DataGridView1.Item(1, cnt).Value = Pmd(2)
                    DataGridView1.Item(2, cnt).Value = Pmd(3)
                    DataGridView1.Item(3, cnt).Value = Pmd(4)
                    cnt = cnt + 1
NEXTDATA:
                End If
            Loop While Gdata IsNot Nothing
            Ssr.Close()
            'データ件数チェック
            If English Then
                MsgBox((cnt - cnt0) & " lines are read.")
            Else
                MsgBox((cnt - cnt0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Ssr is a class field, so it is tested before closing; the failure may come from the
            ' dialog or the constructor, before any reader was opened.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        LblDia2.Text = txtDia.Text
    End Sub

    ''' <summary>
    ''' Saves the cell's own colours into OrgColorB and OrgColorF before highlighting it, so
    ''' CellEndEdit can put them back. The two handlers share these fields, so they only work when
    ''' one cell is edited at a time.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' 編集モード時
        Dim c0 As Integer   '列
        Dim r0 As Integer   '行
        c0 = DataGridView1.CurrentCellAddress.X
        r0 = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(c0, r0).Style.BackColor
        OrgColorF = DataGridView1.Item(c0, r0).Style.ForeColor
        DataGridView1.Item(c0, r0).Style.BackColor = Color.Aqua
        DataGridView1.Item(c0, r0).Style.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Restores the colours that CellBeginEdit saved, using the current cell address again instead
    ''' of e.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' 編集終了時
        Dim c0 As Integer   '列
        Dim r0 As Integer   '行
        c0 = DataGridView1.CurrentCellAddress.X
        r0 = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(c0, r0).Style.BackColor = OrgColorB
        DataGridView1.Item(c0, r0).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' Inserts a row above the current row with "0" in its first cell; CurrentCell must be set, or
    ''' reading RowIndex fails.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim r As Integer = Me.DataGridView1.CurrentCell.RowIndex
        Me.DataGridView1.Rows.Insert(r, "0")
    End Sub

    ''' <summary>
    ''' Each editor button joins the directory and file name with a backslash and stores the result
    ''' in its own path field. It then starts UseEditor with the path in quotes, so paths with
    ''' spaces arrive as one argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' Shell starts the editor and returns without waiting for it to close.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)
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
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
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
        FilePath2 = txtDir.Text & "\" & txtFile2.Text

        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Runs the steps in order: the analysis(0) check, a check that the roughing file exists,
    ''' loading RapidZ, then GetNcTime. FormNcTime is shown modally only if none of these steps
    ''' exits early.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FormX As New FormNcTime
        ' コードチェック
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", _
                                "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", _
                           "確認")
            End If
            Exit Sub
        End If
        ' This Pmd is the class-level array, not the local one of the same name in btnRead_Click.
        ' RapidZ is placed in its index 3 before GetNcTime runs.
        Pmd(3) = RapidZ
        ' GetNcTime returning 1 is treated as an error, and the dialog is not shown.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", _
                           "確認")
            End If
            Exit Sub
        End If
        FormX.LblFile.Text = txtFile.Text
        FormX.ShowDialog()
        FormX.Dispose()

    End Sub

    ''' <summary>
    ''' Same sequence as BtnTimeA_Click, but for the finish file in FilePath2 with txtFile2 as the
    ''' label.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FormX As New FormNcTime
        ' コードチェック
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", _
                                "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", _
                           "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", _
                           "確認")
            End If
            Exit Sub
        End If
        FormX.LblFile.Text = txtFile2.Text
        FormX.ShowDialog()
        FormX.Dispose()

    End Sub

    ''' <summary>
    ''' Writes each grid row as one line of X, Y, Z and A separated by spaces, suggesting
    ''' "KonojiData" as the file name.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim sw As StreamWriter = Nothing
        Dim i As Integer
        Try
            Me.SaveFileDialog1.FileName = "KonojiData"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            sw = New StreamWriter(SaveFileDialog1.FileName) '書込
            Num2 = DataGridView1.RowCount             ' 最大行
            For i = 0 To Num2 - 1
                Xv = CDbl(DataGridView1.Item(0, i).Value)   ' Ｘ
                Yv = CDbl(DataGridView1.Item(1, i).Value)   ' Ｙ
                Zv = CDbl(DataGridView1.Item(2, i).Value)   ' Ｚ
                Av = CDbl(DataGridView1.Item(3, i).Value)   ' Ａ
                ' Stops at the end marker, so neither the all-zero row nor any row below it is
                ' written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next

            sw.Close()
        Catch ex As Exception
            ' Closes the writer on failure as well, since there is no Using block; sw stays
            ' Nothing if the dialog or the constructor threw.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
