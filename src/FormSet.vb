''' <summary>
''' Edits the Parameter.ini values: the editor for the Edit buttons, the rapid rates and time
''' corrections of the time estimate, and the island widths the island dialog proposes. OK
''' stores them in CommonModule; FormMain writes them to Parameter.ini when it closes.
''' </summary>
Public Class FormSet

    Private Sub FormSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "Parameter"
            Label1.Text = "Editor"
            Label2.Text = "Rapid rate X (mm/min)"
            Label3.Text = "Rapid rate Y (mm/min)"
            Label4.Text = "Rapid rate Z (mm/min)"
            Label5.Text = "G00 time correction"
            Label6.Text = "G01 time correction"
            Label7.Text = "Island 1st width (% of tool dia.)"
            Label8.Text = "Island standard width (% of tool dia.)"
            Label9.Text = "Island max width (% of tool dia.)"
            btnOK.Text = "OK"
            btnCancel.Text = "CANCEL"
        End If
        txtEditor.Text = UseEditor
        txtFastX.Text = FastX
        txtFastY.Text = FastY
        txtFastZ.Text = FastZ
        txtG00Hosei.Text = G00Hosei
        txtG01Hosei.Text = G01Hosei
        txtFirstHi.Text = FirstHi
        txtStdHi.Text = StdHi
        txtMaxHi.Text = MaxHi
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Every numeric box is checked before anything is stored, so one bad entry leaves all
        ' shared settings unchanged and puts focus on the first failing box in this list's order.
        For Each t As TextBox In New TextBox() {txtFastX, txtFastY, txtFastZ, txtG00Hosei, txtG01Hosei, txtFirstHi, txtStdHi, txtMaxHi}
            If Not IsNumeric(t.Text) Then
                If English = True Then
                    MsgBox("Input a number.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                t.Focus()
                Exit Sub
            End If
        Next
        ' The editor path is taken as typed, with no check, and may be empty.
        UseEditor = txtEditor.Text
        ' CInt rounds half to even, so a rapid rate of 2.5 is stored as 2 and 3.5 as 4. The rapid
        ' rates and island widths keep only whole numbers, while the two time corrections keep
        ' fractions.
        FastX = CInt(txtFastX.Text)
        FastY = CInt(txtFastY.Text)
        FastZ = CInt(txtFastZ.Text)
        G00Hosei = CDbl(txtG00Hosei.Text)
        G01Hosei = CDbl(txtG01Hosei.Text)
        FirstHi = CInt(txtFirstHi.Text)
        StdHi = CInt(txtStdHi.Text)
        MaxHi = CInt(txtMaxHi.Text)
        ' Setting DialogResult to OK lets the caller tell this close apart from a cancelled one.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
