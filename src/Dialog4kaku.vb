''' <summary>
''' Asks whether to cut only the outside or everything around a central island and, for the full
''' cut, reads three widths and a finishing choice into shared values (SimaKakou, SimaHaba, StdHaba,
''' MaxHaba, TeimenSiage) declared outside this class. Load prefills the widths as percentages of
''' CutterD taken from FirstHi, StdHi and MaxHi. OK returns DialogResult.OK only after every check
''' passes, while Cancel writes no shared value.
''' </summary>
Public Class Dialog4kaku

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Outside-only mode clears both flags and leaves the stored widths as they were.
        If RbtnSoto.Checked Then
            SimaKakou = 0
            TeimenSiage = 0
        ElseIf RbtnAll.Checked Then
            ' Any one non-numeric box stops here, before any shared value is written.
            If Not IsNumeric(txt1stHaba.Text) Or Not IsNumeric(txtStdHaba.Text) Or Not IsNumeric(txtMaxHaba.Text) Then
                If English Then
                    MsgBox("Input numeric values for the widths.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("幅には数値を入力して下さい。", MsgBoxStyle.OkOnly, "エラー！")
                End If

                Exit Sub
            End If
            SimaKakou = 1
            ' SimaKakou and the widths are stored before the range checks run, so an Exit Sub below
            ' keeps the dialog open with these new values already written.
            SimaHaba = CDbl(txt1stHaba.Text)
            StdHaba = CDbl(txtStdHaba.Text)
            MaxHaba = CDbl(txtMaxHaba.Text)
            ' Bounds are inclusive: with CutterD 10, a first width from 10 to 20 passes, while 9.5
            ' or 20.5 is rejected.
            If SimaHaba < CutterD Or SimaHaba > CutterD * 2 Then
                If English Then
                    MsgBox("Input Width within (Cutter Diameter < Dig Width < Cutter Diameter * 2).", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("掘り込み幅は、工具径以上で、工具径の２倍以下にして下さい。", MsgBoxStyle.OkOnly, "エラー！")
                End If

                Exit Sub
            End If
            ' Equal widths are rejected too, so the standard width must be strictly below the
            ' maximum.
            If StdHaba >= MaxHaba Then
                If English Then
                    MsgBox("Standard Cutting Width is greater than Max Cutting Width.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("標準切削幅が最大切削幅と等しいか、大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                End If

                Exit Sub
            End If
            ' With CutterD 10, standard 6 and maximum 8 pass, but a maximum of 12 is rejected.
            If StdHaba > CutterD Or MaxHaba > CutterD Then
                If English Then
                    MsgBox("Standard Cutting Width or Max Cutting Width is greater than Cutter Diameter.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("標準切削幅か最大切削幅が工具径より大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                End If

                Exit Sub
            End If
            ' If neither finishing button is checked, TeimenSiage keeps its previous value.
            If RBtnCutAll.Checked Then
                TeimenSiage = 1
            ElseIf RBtnCut1.Checked Then
                TeimenSiage = 0
            End If

        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub Dialog4kaku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If English = True Then
            Me.Text = "Selection of Cutting method."
            Label1.Text = "An island is left in Central. Choose All or Outside."
            RbtnSoto.Text = "Only outside"
            RbtnAll.Text = "All"
            GroupBox1.Text = "For All cutting"
            Label2.Text = "The 1st width of digging"
            Label3.Text = "mm  ( Tool diameter <= digging width <= Tool diameter × 2 )"
            Label4.Text = "The standard width"
            Label5.Text = "The maximum width"
            Label8.Text = "Finishing"
            RBtnCutAll.Text = "All"
            RBtnCut1.Text = "Only outside"
            OK_Button.Text = "OK"
            Cancel_Button.Text = "CANCEL"
        End If

        ' Checking RbtnAll raises its CheckedChanged handler, which also shows the width group.
        RbtnAll.Checked = True
        GroupBox1.Visible = True

        ' Example: CutterD 10 and FirstHi 150 put "15" in the box; the Double result is converted
        ' to text implicitly.
        txt1stHaba.Text = CutterD * (FirstHi / 100)
        txtStdHaba.Text = CutterD * (StdHi / 100)
        txtMaxHaba.Text = CutterD * (MaxHi / 100)
        RBtnCutAll.Checked = True

    End Sub


    ''' <summary>
    ''' The width group is shown only while the full-cut mode is selected.
    ''' </summary>
    Private Sub RbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnAll.CheckedChanged
        GroupBox1.Visible = True
    End Sub

    Private Sub RbtnSoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnSoto.CheckedChanged
        GroupBox1.Visible = False
    End Sub


End Class
