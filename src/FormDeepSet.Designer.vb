<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDeepSet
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
        Me.txtDepth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RbnZup = New System.Windows.Forms.RadioButton()
        Me.txtZup = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RbnRapid = New System.Windows.Forms.RadioButton()
        Me.ChkDwell = New System.Windows.Forms.CheckBox()
        Me.txtDwell = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "１回の切込み深さ"
        '
        'txtDepth
        '
        Me.txtDepth.Location = New System.Drawing.Point(200, 15)
        Me.txtDepth.Name = "txtDepth"
        Me.txtDepth.Size = New System.Drawing.Size(100, 19)
        Me.txtDepth.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(306, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "mm"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RbnZup)
        Me.GroupBox1.Controls.Add(Me.txtZup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.RbnRapid)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(436, 82)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "層と層の間のＺ上昇位置"
        '
        'RbnZup
        '
        Me.RbnZup.AutoSize = True
        Me.RbnZup.Location = New System.Drawing.Point(12, 24)
        Me.RbnZup.Name = "RbnZup"
        Me.RbnZup.TabIndex = 0
        Me.RbnZup.TabStop = True
        Me.RbnZup.Text = "加工上面＋"
        Me.RbnZup.UseVisualStyleBackColor = True
        '
        'txtZup
        '
        Me.txtZup.Location = New System.Drawing.Point(188, 22)
        Me.txtZup.Name = "txtZup"
        Me.txtZup.Size = New System.Drawing.Size(100, 19)
        Me.txtZup.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(294, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "mm"
        '
        'RbnRapid
        '
        Me.RbnRapid.AutoSize = True
        Me.RbnRapid.Location = New System.Drawing.Point(12, 52)
        Me.RbnRapid.Name = "RbnRapid"
        Me.RbnRapid.TabIndex = 3
        Me.RbnRapid.TabStop = True
        Me.RbnRapid.Text = "早送り高さ"
        Me.RbnRapid.UseVisualStyleBackColor = True
        '
        'ChkDwell
        '
        Me.ChkDwell.AutoSize = True
        Me.ChkDwell.Location = New System.Drawing.Point(12, 142)
        Me.ChkDwell.Name = "ChkDwell"
        Me.ChkDwell.TabIndex = 4
        Me.ChkDwell.Text = "上昇後に挿入する（１行に１ブロック、１０行まで）"
        Me.ChkDwell.UseVisualStyleBackColor = True
        '
        'txtDwell
        '
        Me.txtDwell.Location = New System.Drawing.Point(12, 166)
        Me.txtDwell.Multiline = True
        Me.txtDwell.Name = "txtDwell"
        Me.txtDwell.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDwell.Size = New System.Drawing.Size(436, 120)
        Me.txtDwell.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(198, 296)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 30)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "ＯＫ"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(328, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 30)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FormDeepSet
        '
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 338)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDepth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ChkDwell)
        Me.Controls.Add(Me.txtDwell)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDeepSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "深穴サイクル設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RbnZup As System.Windows.Forms.RadioButton
    Friend WithEvents txtZup As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RbnRapid As System.Windows.Forms.RadioButton
    Friend WithEvents ChkDwell As System.Windows.Forms.CheckBox
    Friend WithEvents txtDwell As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
