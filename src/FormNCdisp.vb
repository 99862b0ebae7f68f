''' <summary>
''' "Display NC data (Multi)": the NC files in the list are read by ncplotC one after another and
''' drawn together in FormGraphCircle, without an outline.
''' </summary>
Public Class FormNCdisp

    ''' <summary>
    ''' Captions are replaced only when English is True; otherwise the form keeps the texts it was
    ''' designed with.
    ''' </summary>
    Private Sub FormNCdisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "Display NC data (Multi)"
            Label1.Text = "NC files to draw together"
            btnAdd.Text = "ADD"
            btnClear.Text = "CLEAR"
            btnDisp.Text = "DISPLAY"
            btnCancel.Text = "CLOSE"
            OpenFileDialog1.Title = "Select Files"
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' AddRange appends to the list, so a file picked twice appears twice and is read and added
        ' twice.
        ListBox1.Items.AddRange(OpenFileDialog1.FileNames)
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ListBox1.Items.Clear()
    End Sub

    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        Dim all As New List(Of DispModule.NcMove)
        Dim FormGraph As New FormGraphCircle
        FormGraph.ShowOutline = False

        ' An empty list shows a message and returns before any file is read or the graph is shown.
        If ListBox1.Items.Count = 0 Then
            If English = True Then
                MsgBox("There is no NC file.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ＮＣファイルがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        For Each f As String In ListBox1.Items
            ' The moves in NcMoves are copied into all right after each ncplotC call, before the
            ' next file is read.
            If ncplotC(f) = 1 Then
                If English = True Then
                    MessageBox.Show(f + vbCrLf + "Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show(f + vbCrLf + "エラーがあるので描画できません。", "確認")
                End If
                ' The first file that returns 1 stops the whole display: moves gathered from
                ' earlier files are dropped and nothing is drawn.
                Exit Sub
            End If
            all.AddRange(NcMoves)
        Next
        ' The combined list goes back into NcMoves only after every file has been read without
        ' error, just before the graph form opens.
        NcMoves = all
        FormGraph.ShowDialog()
        FormGraph.Dispose()
    End Sub

End Class
