<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnMainte = New System.Windows.Forms.Button()
        Me.btnEnglish = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.btnNcDisp = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnLine = New System.Windows.Forms.Button()
        Me.btnLchara = New System.Windows.Forms.Button()
        Me.btnUmizo = New System.Windows.Forms.Button()
        Me.btnKonoji = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnKey2 = New System.Windows.Forms.Button()
        Me.btnKey = New System.Windows.Forms.Button()
        Me.btnAngle = New System.Windows.Forms.Button()
        Me.btnNagaana = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnSikaku2 = New System.Windows.Forms.Button()
        Me.btnGetCenter = New System.Windows.Forms.Button()
        Me.btnSumitori = New System.Windows.Forms.Button()
        Me.btnSikaku = New System.Windows.Forms.Button()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEnd.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.Location = New System.Drawing.Point(367, 490)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(153, 43)
        Me.btnEnd.TabIndex = 8
        Me.btnEnd.Text = "終了"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Blue
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(49, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(393, 37)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "４角穴　長穴　隅取、ｅｔｃ"
        '
        'btnMainte
        '
        Me.btnMainte.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnMainte.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMainte.FlatAppearance.BorderSize = 0
        Me.btnMainte.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMainte.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnMainte.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMainte.ForeColor = System.Drawing.Color.Black
        Me.btnMainte.Location = New System.Drawing.Point(393, 12)
        Me.btnMainte.Name = "btnMainte"
        Me.btnMainte.Size = New System.Drawing.Size(127, 25)
        Me.btnMainte.TabIndex = 3
        Me.btnMainte.Text = "メンテナンス"
        Me.btnMainte.UseVisualStyleBackColor = False
        '
        'btnEnglish
        '
        Me.btnEnglish.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnEnglish.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnglish.Location = New System.Drawing.Point(223, 12)
        Me.btnEnglish.Name = "btnEnglish"
        Me.btnEnglish.Size = New System.Drawing.Size(127, 25)
        Me.btnEnglish.TabIndex = 2
        Me.btnEnglish.Text = "English"
        Me.btnEnglish.UseVisualStyleBackColor = False
        Me.btnEnglish.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Blue
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Location = New System.Drawing.Point(24, 101)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(500, 172)
        Me.Panel3.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Blue
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Yellow
        Me.Label1.Location = New System.Drawing.Point(40, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(383, 37)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "掘り込み　ランピング加工"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BackgroundImage = My.Resources.Resources.NCsoft_for_Machineshop
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel4.Location = New System.Drawing.Point(38, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(417, 34)
        Me.Panel4.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = My.Resources.Resources.現場で使う
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel2.Location = New System.Drawing.Point(73, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(327, 36)
        Me.Panel2.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(21, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = " 　　　最新情報"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(141, 70)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(179, 19)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.toolshop.example"
        '
        'btnSet
        '
        Me.btnSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSet.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSet.FlatAppearance.BorderSize = 0
        Me.btnSet.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSet.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSet.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSet.ForeColor = System.Drawing.Color.Black
        Me.btnSet.Location = New System.Drawing.Point(393, 43)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(127, 25)
        Me.btnSet.TabIndex = 18
        Me.btnSet.Text = "設定"
        Me.btnSet.UseVisualStyleBackColor = False
        '
        'btnNcDisp
        '
        Me.btnNcDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnNcDisp.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNcDisp.Location = New System.Drawing.Point(26, 490)
        Me.btnNcDisp.Name = "btnNcDisp"
        Me.btnNcDisp.Size = New System.Drawing.Size(324, 43)
        Me.btnNcDisp.TabIndex = 24
        Me.btnNcDisp.Text = "ＮＣ作図（重ね書き）"
        Me.btnNcDisp.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.NavajoWhite
        Me.Panel1.BackgroundImage = My.Resources.Resources.ObdeNo
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Location = New System.Drawing.Point(24, 11)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 40)
        Me.Panel1.TabIndex = 4
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel7.Controls.Add(Me.btnLine)
        Me.Panel7.Controls.Add(Me.btnLchara)
        Me.Panel7.Controls.Add(Me.btnUmizo)
        Me.Panel7.Controls.Add(Me.btnKonoji)
        Me.Panel7.Location = New System.Drawing.Point(356, 279)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(168, 205)
        Me.Panel7.TabIndex = 32
        '
        'btnLine
        '
        Me.btnLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnLine.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLine.Location = New System.Drawing.Point(7, 152)
        Me.btnLine.Name = "btnLine"
        Me.btnLine.Size = New System.Drawing.Size(155, 43)
        Me.btnLine.TabIndex = 23
        Me.btnLine.Text = "直線"
        Me.btnLine.UseVisualStyleBackColor = False
        '
        'btnLchara
        '
        Me.btnLchara.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnLchara.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLchara.Location = New System.Drawing.Point(7, 104)
        Me.btnLchara.Name = "btnLchara"
        Me.btnLchara.Size = New System.Drawing.Size(155, 43)
        Me.btnLchara.TabIndex = 22
        Me.btnLchara.Text = "Ｌ字"
        Me.btnLchara.UseVisualStyleBackColor = False
        '
        'btnUmizo
        '
        Me.btnUmizo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnUmizo.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUmizo.Location = New System.Drawing.Point(7, 55)
        Me.btnUmizo.Name = "btnUmizo"
        Me.btnUmizo.Size = New System.Drawing.Size(155, 43)
        Me.btnUmizo.TabIndex = 21
        Me.btnUmizo.Text = "Ｕ溝"
        Me.btnUmizo.UseVisualStyleBackColor = False
        '
        'btnKonoji
        '
        Me.btnKonoji.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnKonoji.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKonoji.Location = New System.Drawing.Point(7, 6)
        Me.btnKonoji.Name = "btnKonoji"
        Me.btnKonoji.Size = New System.Drawing.Size(155, 43)
        Me.btnKonoji.TabIndex = 20
        Me.btnKonoji.Text = "コの字"
        Me.btnKonoji.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.MediumSeaGreen
        Me.Panel6.Controls.Add(Me.btnKey2)
        Me.Panel6.Controls.Add(Me.btnKey)
        Me.Panel6.Controls.Add(Me.btnAngle)
        Me.Panel6.Controls.Add(Me.btnNagaana)
        Me.Panel6.Location = New System.Drawing.Point(191, 279)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(168, 205)
        Me.Panel6.TabIndex = 31
        '
        'btnKey2
        '
        Me.btnKey2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnKey2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKey2.Location = New System.Drawing.Point(6, 103)
        Me.btnKey2.Name = "btnKey2"
        Me.btnKey2.Size = New System.Drawing.Size(153, 43)
        Me.btnKey2.TabIndex = 19
        Me.btnKey2.Text = "キー溝２"
        Me.btnKey2.UseVisualStyleBackColor = False
        '
        'btnKey
        '
        Me.btnKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnKey.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKey.Location = New System.Drawing.Point(6, 55)
        Me.btnKey.Name = "btnKey"
        Me.btnKey.Size = New System.Drawing.Size(153, 43)
        Me.btnKey.TabIndex = 7
        Me.btnKey.Text = "キー溝"
        Me.btnKey.UseVisualStyleBackColor = False
        '
        'btnAngle
        '
        Me.btnAngle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnAngle.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAngle.Location = New System.Drawing.Point(6, 151)
        Me.btnAngle.Name = "btnAngle"
        Me.btnAngle.Size = New System.Drawing.Size(153, 43)
        Me.btnAngle.TabIndex = 6
        Me.btnAngle.Text = "角度変換"
        Me.btnAngle.UseVisualStyleBackColor = False
        '
        'btnNagaana
        '
        Me.btnNagaana.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnNagaana.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNagaana.Location = New System.Drawing.Point(6, 7)
        Me.btnNagaana.Name = "btnNagaana"
        Me.btnNagaana.Size = New System.Drawing.Size(153, 43)
        Me.btnNagaana.TabIndex = 5
        Me.btnNagaana.Text = "長穴"
        Me.btnNagaana.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Panel5.Controls.Add(Me.btnSikaku2)
        Me.Panel5.Controls.Add(Me.btnGetCenter)
        Me.Panel5.Controls.Add(Me.btnSumitori)
        Me.Panel5.Controls.Add(Me.btnSikaku)
        Me.Panel5.Location = New System.Drawing.Point(24, 279)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(167, 205)
        Me.Panel5.TabIndex = 30
        '
        'btnSikaku2
        '
        Me.btnSikaku2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSikaku2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSikaku2.Location = New System.Drawing.Point(6, 55)
        Me.btnSikaku2.Name = "btnSikaku2"
        Me.btnSikaku2.Size = New System.Drawing.Size(155, 43)
        Me.btnSikaku2.TabIndex = 25
        Me.btnSikaku2.Text = "４角穴２"
        Me.btnSikaku2.UseVisualStyleBackColor = False
        '
        'btnGetCenter
        '
        Me.btnGetCenter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnGetCenter.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnGetCenter.Location = New System.Drawing.Point(6, 151)
        Me.btnGetCenter.Name = "btnGetCenter"
        Me.btnGetCenter.Size = New System.Drawing.Size(153, 43)
        Me.btnGetCenter.TabIndex = 17
        Me.btnGetCenter.Text = "中心計算"
        Me.btnGetCenter.UseVisualStyleBackColor = False
        '
        'btnSumitori
        '
        Me.btnSumitori.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSumitori.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSumitori.Location = New System.Drawing.Point(6, 103)
        Me.btnSumitori.Name = "btnSumitori"
        Me.btnSumitori.Size = New System.Drawing.Size(153, 43)
        Me.btnSumitori.TabIndex = 16
        Me.btnSumitori.Text = "隅取り"
        Me.btnSumitori.UseVisualStyleBackColor = False
        '
        'btnSikaku
        '
        Me.btnSikaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSikaku.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSikaku.Location = New System.Drawing.Point(6, 7)
        Me.btnSikaku.Name = "btnSikaku"
        Me.btnSikaku.Size = New System.Drawing.Size(155, 43)
        Me.btnSikaku.TabIndex = 4
        Me.btnSikaku.Text = "４角穴"
        Me.btnSikaku.UseVisualStyleBackColor = False
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(547, 554)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.btnNcDisp)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.btnEnglish)
        Me.Controls.Add(Me.btnMainte)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnEnd)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "掘り込み　ＮＣデータ作成"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnMainte As System.Windows.Forms.Button
    Friend WithEvents btnEnglish As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents btnNcDisp As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnLine As System.Windows.Forms.Button
    Friend WithEvents btnLchara As System.Windows.Forms.Button
    Friend WithEvents btnUmizo As System.Windows.Forms.Button
    Friend WithEvents btnKonoji As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnKey2 As System.Windows.Forms.Button
    Friend WithEvents btnKey As System.Windows.Forms.Button
    Friend WithEvents btnAngle As System.Windows.Forms.Button
    Friend WithEvents btnNagaana As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnSikaku2 As System.Windows.Forms.Button
    Friend WithEvents btnGetCenter As System.Windows.Forms.Button
    Friend WithEvents btnSumitori As System.Windows.Forms.Button
    Friend WithEvents btnSikaku As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
