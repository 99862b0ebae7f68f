' Validates the form's machining inputs and copies them into form-level fields for later NC data
' generation, returning True only when every check passes. Checks run in a fixed order: blank
' boxes first, then NumbersOnly, then conversions with range checks, so each conversion sees
' non-empty text that NumbersOnly has accepted. Every failure shows a message in English or
' Japanese, chosen by the English flag, and returns False at once. Fields assigned before the
' failing check keep their new values. The argument ist selects an interactive mode that may open
' Dialog4kaku and reports the number of data rows.
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    '--------------------------------------------
    'データチェックとパラメータの設定
    '--------------------------------------------
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' The light-blue boxes and the directory and file-name boxes are not in this list; the
        ' file-name boxes are checked near the end.
        If txtZrapid.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or _
            txtYoko.Text = "" Or txtTate.Text = "" Or txtCornerR.Text = "" Or txtAppr.Text = "" Or _
            txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or _
            txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' This runs before any CDbl or CType call, so a conversion is only reached once
        ' NumbersOnly has accepted all seventeen boxes.
        If Not NumbersOnly(txtZrapid, txtRH, txtFH, txtZFchange, txtYoko, txtTate, txtCornerR, _
            txtAppr, txtDia, txtD, txtFeed, txtSpeed, txtPitch, txtD2, txtFeed2, txtSpeed2, _
            txtKaisu) Then Return False

        CutterD = CDbl(txtDia.Text)                              '工具の切削径
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' CutR, the cutter radius, is used by the corner radius check below; for example, a
        ' diameter of 10 gives 5.
        CutR = CutterD / 2

        Pitch = CDbl(txtPitch.Text)                              '切込みピッチ
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        ' CType from a String to Integer rounds fractional text instead of rejecting it, so these
        ' three values are whole numbers.
        DNo = CType(txtD.Text, Integer)                           'オフセット番号
        Feed = CType(txtFeed.Text, Integer)                       '送り速度
        Speed = CType(txtSpeed.Text, Integer)                     '主軸回転数

        If (DNo <= 0) Or (Feed <= 0) Or (Speed <= 0) Then
            If English = True Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The finish diameter is copied from the rough diameter rather than read from its own box,
        ' and it is shown in LblDia2 so the user can see the value used.
        CutterD2 = CutterD                             '工具径
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2.0
        Kaisu = CType(txtKaisu.Text, Integer)                     '仕上け削り回数
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        DNo2 = CType(txtD2.Text, Integer)                         'オフセット番号
        Feed2 = CType(txtFeed2.Text, Integer)                     '送り速度
        Speed2 = CType(txtSpeed2.Text, Integer)                   '主軸回転数
        If (DNo2 <= 0) Or (Feed2 <= 0) Or (Speed2 <= 0) Then
            If English = True Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = CDbl(txtZrapid.Text)                         '早送り高さ
        ' Zero is accepted here and for ZFchange; only negative heights are rejected.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return (False)
        End If
        ZFchange = CDbl(txtZFchange.Text)                     '切削送り高さ
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        Yoko = CDbl(txtYoko.Text)                          '入力された横幅
        Tate = CDbl(txtTate.Text)                       '縦幅
        CornerR = CDbl(txtCornerR.Text)                   'コーナーＲ
        AprR = CDbl(txtAppr.Text)                         'アプローチ半径
        If (Yoko <= 0) Or (Tate <= 0) Or (CornerR <= 0) Then
            If English = True Then
                MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Equal values also fail; a width of 5 with a corner radius of 5 is rejected.
        If (Yoko <= CornerR) Or (Tate <= CornerR) Then
            If English = True Then
                MsgBox("Width or Length is less than Corner R.", , "Error!")
            Else
                MsgBox("横幅か縦幅がコーナーＲ以下です。", , "エラー！")
            End If
            Return False
        End If
        ' With a 10 diameter cutter, CutR is 5, so a corner radius of 4 fails and a corner radius
        ' of 5 passes.
        If CornerR < CutR Then
            If English = True Then
                MsgBox("Cutter R is over than Corner R.", , "Error!")
            Else
                MsgBox("工具径がコーナーＲより大きい。", , "エラー！")
            End If
            Return False
        End If
        RoughH = CDbl(txtRH.Text)                             '荒取り深さ
        FinishH = CDbl(txtFH.Text)                        '仕上深さ
        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        '島データを出力するかどうかチェック
        SimaFlag = 0
        ' Only ist = 1 may open the dialog. For other values, SimaFlag stays 0 and the later
        ' row-count messages are also skipped.
        If ist = 1 Then
            ' Both sides must be at least 1.5 times the cutter diameter; a 10 diameter cutter
            ' needs width and length of 15 or more before island output is offered.
            If Tate >= CutterD * 1.5 And Yoko >= CutterD * 1.5 Then
                SimaFlag = 1
                ' Cancelling the dialog stops the whole run, and SimaFlag has already been set to
                ' 1 by then.
                If Dialog4kaku.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    Return False
                End If
            End If
        End If

        If RdoBtnYes.Checked = True Then             '座標系選択
            G92 = 1
        Else
            G92 = 0
        End If

        ' DataUnit becomes 3 whenever neither rbnUnit1 nor rbnUnit1000 is checked.
        If rbnUnit1.Checked = True Then                 '単位選択
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then                    'NCファイル選択
            NCflag = 1
        Else
            NCflag = 0
        End If

        If rbnRapid.Checked = True Then             '切込み途中の復帰高さ
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        ' The three output paths share one directory and are joined with a backslash, so txtDir
        ' should not end with one.
        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        FilePath3 = txtDir.Text + "\" + txtFile3.Text

        ' Rows are counted from the top until the first row whose four columns are all zero. That
        ' row and everything after it are ignored, so Num can be less than RowCount.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next

        ' With no usable rows, Num is still set to 1; the message tells the user that X0Y0Z0 will
        ' be used.
        If Num = 0 Then
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "エラー！")
                End If
            End If
            Num = 1
        Else
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If

        Return (True)

    End Function

End Class
