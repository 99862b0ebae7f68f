<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSet
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEditor = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFastX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFastY = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFastZ = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtG00Hosei = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtG01Hosei = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFirstHi = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtStdHi = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMaxHi = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "エディター"
        '
        'txtEditor
        '
        Me.txtEditor.Location = New System.Drawing.Point(250, 15)
        Me.txtEditor.Name = "txtEditor"
        Me.txtEditor.Size = New System.Drawing.Size(300, 19)
        Me.txtEditor.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "早送り速度 X (mm/min)"
        '
        'txtFastX
        '
        Me.txtFastX.Location = New System.Drawing.Point(250, 45)
        Me.txtFastX.Name = "txtFastX"
        Me.txtFastX.Size = New System.Drawing.Size(100, 19)
        Me.txtFastX.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "早送り速度 Y (mm/min)"
        '
        'txtFastY
        '
        Me.txtFastY.Location = New System.Drawing.Point(250, 75)
        Me.txtFastY.Name = "txtFastY"
        Me.txtFastY.Size = New System.Drawing.Size(100, 19)
        Me.txtFastY.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "早送り速度 Z (mm/min)"
        '
        'txtFastZ
        '
        Me.txtFastZ.Location = New System.Drawing.Point(250, 105)
        Me.txtFastZ.Name = "txtFastZ"
        Me.txtFastZ.Size = New System.Drawing.Size(100, 19)
        Me.txtFastZ.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "G00 時間補正係数"
        '
        'txtG00Hosei
        '
        Me.txtG00Hosei.Location = New System.Drawing.Point(250, 135)
        Me.txtG00Hosei.Name = "txtG00Hosei"
        Me.txtG00Hosei.Size = New System.Drawing.Size(100, 19)
        Me.txtG00Hosei.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "G01 時間補正係数"
        '
        'txtG01Hosei
        '
        Me.txtG01Hosei.Location = New System.Drawing.Point(250, 165)
        Me.txtG01Hosei.Name = "txtG01Hosei"
        Me.txtG01Hosei.Size = New System.Drawing.Size(100, 19)
        Me.txtG01Hosei.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 198)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "島残し 最初の幅 (工具径の%)"
        '
        'txtFirstHi
        '
        Me.txtFirstHi.Location = New System.Drawing.Point(250, 195)
        Me.txtFirstHi.Name = "txtFirstHi"
        Me.txtFirstHi.Size = New System.Drawing.Size(100, 19)
        Me.txtFirstHi.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "島残し 標準切削幅 (工具径の%)"
        '
        'txtStdHi
        '
        Me.txtStdHi.Location = New System.Drawing.Point(250, 225)
        Me.txtStdHi.Name = "txtStdHi"
        Me.txtStdHi.Size = New System.Drawing.Size(100, 19)
        Me.txtStdHi.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 258)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "島残し 最大切削幅 (工具径の%)"
        '
        'txtMaxHi
        '
        Me.txtMaxHi.Location = New System.Drawing.Point(250, 255)
        Me.txtMaxHi.Name = "txtMaxHi"
        Me.txtMaxHi.Size = New System.Drawing.Size(100, 19)
        Me.txtMaxHi.TabIndex = 17
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(300, 290)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 30)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(430, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 30)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormSet
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 335)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEditor)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFastX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFastY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFastZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtG00Hosei)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtG01Hosei)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFirstHi)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtStdHi)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMaxHi)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEditor As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFastX As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFastY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFastZ As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtG00Hosei As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtG01Hosei As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFirstHi As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtStdHi As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMaxHi As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
