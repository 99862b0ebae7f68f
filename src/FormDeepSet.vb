''' <summary>
''' Edits the deep cut settings of RECTANGLE and RECTANGLE2: the depth of one layer, where the
''' tool lifts to between layers (Zv + Zup, or the rapid height) and the lines written after each
''' lift. OK stores them in CommonModule, which the windows save in their ini files; Cancel
''' leaves them. DeepMode stays with the window's Yes/No buttons.
''' </summary>
Public Class FormDeepSet

    Private Sub FormDeepSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "Cut Deep Cycle"
            Label1.Text = "Depth at 1 time"
            GroupBox1.Text = "Z up point between layers"
            RbnZup.Text = "Top Z +"
            RbnRapid.Text = "Rapid move Z height"
            ChkDwell.Text = "Insert after Z up (1 block a line, up to " & DwellMax & " lines)"
            btnOK.Text = "OK"
            btnCancel.Text = "CANCEL"
        End If
        txtDepth.Text = DepthPich
        txtZup.Text = Zup
        If ZUpFlag = 1 Then
            RbnZup.Checked = True
        Else
            RbnRapid.Checked = True
        End If
        ChkDwell.Checked = (DwellFlag = 1)
        Dim lines(ListCount - 1) As String
        For i As Integer = 1 To ListCount
            lines(i - 1) = DwellStr(i)
        Next
        txtDwell.Lines = lines
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsNumeric(txtDepth.Text) Or Not IsNumeric(txtZup.Text) Then
            If English = True Then
                MsgBox("Input a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        If CDbl(txtDepth.Text) <= 0 Then
            If English = True Then
                MsgBox("Depth at 1 time is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("１回の切込み深さが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            txtDepth.Focus()
            Exit Sub
        End If
        ' Blank lines are dropped; DwellStr holds at most DwellMax lines (indexes 1 to DwellMax).
        Dim lines As New List(Of String)
        For Each s As String In txtDwell.Lines
            If s.Trim() <> "" Then lines.Add(s.Trim())
        Next
        If lines.Count > DwellMax Then
            If English = True Then
                MsgBox("Insert lines are up to " & DwellMax & ".", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("挿入する行は " & DwellMax & " 行までです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            txtDwell.Focus()
            Exit Sub
        End If
        DepthPich = CDbl(txtDepth.Text)
        Zup = CDbl(txtZup.Text)
        If RbnZup.Checked = True Then
            ZUpFlag = 1
        Else
            ZUpFlag = 0
        End If
        If ChkDwell.Checked = True Then
            DwellFlag = 1
        Else
            DwellFlag = 0
        End If
        ListCount = lines.Count
        For i As Integer = 1 To ListCount
            DwellStr(i) = lines(i - 1)
        Next
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
