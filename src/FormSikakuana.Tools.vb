' Handles the form's tool buttons. Two buttons open the roughing or finish NC file in an external
' editor. Two more run analysis(0) and then GetNcTime on that file, showing the result in a
' FormNcTime dialog. One button writes the grid rows to a text file, and the radio buttons switch
' DeepMode. The timing handlers check FilePath and FilePath2, which the edit handlers build from
' the directory and file boxes.
Imports System.IO

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        ' If either box is empty, the handler stops before building a path; the message language
        ' follows English.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        ' The path is wrapped in double quotes so that a path with spaces reaches UseEditor as one
        ' argument.
        Shell(UseEditor & " " & """" & FilePath & """" & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & """" & FilePath2 & """" & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FormNcTimeSub As New FormNcTime
        Dim Res As Boolean
        ' A False result from analysis(0) ends the handler without a message of its own.
        Res = analysis(0)
        If Res = False Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' RapidZ is stored in Pmd(3) before GetNcTime runs, so this line must stay ahead of the
        ' call.
        Pmd(3) = RapidZ    'Z rapid move
        Dim Ret As Integer
        Ret = GetNcTime(FilePath)
        ' Only a return of 1 counts as an error; any other value goes on to the dialog.
        If Ret = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' The dialog shows only the file name, not the full path. The form is disposed after
        ' ShowDialog because closing a modal form does not dispose it.
        FormNcTimeSub.LblFile.Text = txtFile.Text
        FormNcTimeSub.ShowDialog()
        FormNcTimeSub.Dispose()

    End Sub

    ''' <summary>
    ''' Works the same as BtnTimeA_Click, but for the finish file FilePath2 and txtFile2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FormNcTimeSub As New FormNcTime
        Dim Res As Boolean
        Res = analysis(0)
        If Res = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ    'Z rapid move
        Dim Ret As Integer
        Ret = GetNcTime(FilePath2)
        If Ret = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormNcTimeSub.LblFile.Text = txtFile2.Text
        FormNcTimeSub.ShowDialog()
        FormNcTimeSub.Dispose()

    End Sub
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim i As Integer
        Try
            SaveFileDialog1.FileName = "ShikakuData"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Using s As IO.StreamWriter = New IO.StreamWriter(SaveFileDialog1.FileName)
            ' The loop stops at the first row whose four values are all zero. For example, rows
            ' (1,2,3,0), (0,0,0,0) and (5,5,5,5) write only the first line. An empty cell value of
            ' Nothing converts to 0, so a blank new row also ends the loop.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                ' Each line holds the four values separated by single spaces.
                s.WriteLine(CStr(Xv) & " " & CStr(Yv) & " " & CStr(Zv) & " " & CStr(Av))
            Next
            s.Close()
            End Using
        Catch ex As Exception
            ' A cell that cannot convert to Double lands here. Lines written before it remain in
            ' the file.
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub BtnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSet.Click
        Dim FormSub As New FormDeepSet
        FormSub.ShowDialog()
        FormSub.Dispose()
    End Sub

    Private Sub RbnDeepYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepYes.CheckedChanged
        ' CheckedChanged fires on both radio buttons when the choice switches, and only the newly
        ' checked one acts.
        If RbnDeepYes.Checked = True Then
            DeepMode = 1
            BtnSet.Enabled = True
        End If
    End Sub

    Private Sub RbnDeepNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepNo.CheckedChanged
        If RbnDeepNo.Checked = True Then
            DeepMode = 0
            BtnSet.Enabled = False
        End If
    End Sub

End Class
