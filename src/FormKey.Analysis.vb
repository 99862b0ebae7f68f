' Validates the form's inputs before NC data is generated and copies them into class-level fields,
' returning True only when every check passes. The function checks for blank text boxes, calls
' NumbersOnly, and then converts each value and checks its range in turn. At the first failure it
' shows a message in English or Japanese, chosen by English, and returns False, so fields set
' before that point keep their new values. Next it sets mode flags from the radio buttons, builds
' three file paths and counts the usable DataGridView1 rows into Num. When ist is 1 it also shows
' informational messages.
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    Private Function analysis(ByVal ist As Integer) As Boolean
        ' The blank check runs before any Text is converted to a number, so the later assignments
        ' never see an empty string. txtZFeed is left out here because it matters only in G01
        ' mode.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" _
            Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtDia.Text = "" _
            Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" _
            Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" _
            Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' NumbersOnly receives the same seventeen boxes, and a False result ends validation with
        ' no message from this function.
        If Not NumbersOnly(txtZrapid, txtRr, txtRH, txtFH, txtZFchange, txtYoko, txtTate, txtDia, _
            txtD, txtFeed, txtSpeed, txtPitch, txtDia2, txtD2, txtFeed2, txtSpeed2, _
            txtKaisu) Then Return False

        'エラーチェック　切削条件
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' CutR is the radius used in the cutter-against-approach check below; for example, txtDia
        ' 10 gives CutR 5.
        CutR = CutterD / 2
        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        DNo = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        ' All three values must be strictly positive, and any one failing gives the same combined
        ' message.
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutterD2 = txtDia2.Text
        If CutterD2 <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2
        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        DNo2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        RapidZ = txtZrapid.Text
        ' Unlike the cutting values, RapidZ and ZFchange may be zero, and only negatives are
        ' rejected.
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        MinusRr = txtRr.Text
        If MinusRr < 0 Then
            If English Then
                MsgBox("Deference between Corner R(Length/2) and Approach r (R-r) is Minus Value.", , "Error!")
            Else
                MsgBox("コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        Yoko = txtYoko.Text
        Tate = txtTate.Text
        ' CornerR is derived before Tate is range-checked; for example, Tate 20 gives CornerR 10.
        CornerR = Tate / 2

        If Yoko <= 0 Or Tate <= 0 Then
            If English Then
                MsgBox("Width or Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Yoko must be strictly greater than Tate, so equal values are rejected too.
        If Yoko - Tate <= 0 Then
            If English Then
                MsgBox("Width Line is less than Length Line.", , "Error!")
            Else
                MsgBox("横幅が縦幅より短いです。", , "エラー！")
            End If
            Return False
        End If
        RoughH = txtRH.Text
        FinishH = txtFH.Text
        If RoughH <= 0 Then
            If English Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' AprR is CornerR minus MinusRr. For example, Tate 20 and MinusRr 3 give AprR 7. A
        ' roughing diameter of 10 (CutR 5) passes the next check, while a diameter of 16 (CutR 8)
        ' fails.
        AprR = CornerR - MinusRr

        'エラーチェック　コーナーＲとカッターＲ
        If CutR > AprR Or CutR2 > AprR Then
            If English Then
                MsgBox("Cutter Radius is bigger than Approach Radius.", , "Error!")
            Else
                MsgBox("工具径がアプローチ円弧より大きいです。 ", , "エラー！")
            End If
            Return False
        End If

        ' SimaFlag is reset on every call, so a warning from an earlier run does not carry over.
        SimaFlag = 0 '島ができるかどうかのフラグ

        If ist = 1 Then
            ' This is only a warning, and validation continues. For example, CutterD 10 gives a
            ' limit of 21, so a Tate of 22 sets SimaFlag to 1.
            If Tate > CutterD * 2 + 1 Then
                SimaFlag = 1
                If English Then
                    MsgBox("Center island is remained by Herical cut. " & vbCrLf _
                           & "I recommend that you should use LONG HOLE.", , "Warning!")
                Else
                    MsgBox("ヘリカル切削の場合、真中に島ができます。" & vbCrLf & "長穴で切削する事をお薦めします。", , "警告！")
                End If

            End If
        End If
        '早戻しモード
        If RdoBtnYes.Checked = True Then
            ' G92 is stored as 1 or 0 rather than as a Boolean.
            G92 = 1
        Else
            G92 = 0
        End If

        'ラジオボタンＮＣ出力
        If rbnUnit1.Checked Then
            ' DataUnit codes 1, 2 and 3 follow the order of the three unit radio buttons, with
            ' rbnUnit1 taking priority if it is checked.
            DataUnit = 1 '0.000
        ElseIf rbnUnit1000.Checked Then
            DataUnit = 2 '0.000000
        Else
            DataUnit = 3 '1　のみ
        End If

        If rbnG01.Checked Then
            G01Mode = 1
            ' ZFeed is read and checked only in G01 mode. Otherwise it keeps whatever value it
            ' already had.
            If txtZFeed.Text = "" Then
                If English Then
                    MsgBox("Z Down G01 Feed Rate is necessary. ", , "Error!")
                Else
                    MsgBox("Ｇ０１が選択されているので、送り速度を入れてください。", , "エラー！")
                End If
                Return False
            End If
            ZFeed = txtZFeed.Text
            If ZFeed <= 0 Then
                If English Then
                    MsgBox("Z Down Feed Rate is Minus Value.", , "Error!")
                Else
                    MsgBox("Ｚの下降の送り速度が０かマイナスです。", , "エラー！")
                End If
                Return False
            End If
        Else
            G01Mode = 0
        End If

        If rbnNC.Checked Then
            NCflag = 1
        Else
            NCflag = 0
        End If
        If rbnHerical.Checked Then
            Herical = 1
        Else
            Herical = 0
        End If
        If rbnLeft.Checked Then
            SLeft = 1
        Else
            SLeft = 0
        End If

        ' All three file names share the directory in txtDir, so each of the four boxes must be
        ' filled.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text


        Num = 0
        ' Num counts rows from the top until the first row whose first four cells are all zero.
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            ' For example, rows (1,2,0,0), (3,4,-1,0), (0,0,0,0), (5,5,0,0) give Num 2. Rows after
            ' the all-zero row are ignored.
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num += 1
        Next
        If Num = 0 Then
            If ist = 1 Then
                If English Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Confirmation")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "確認")
                End If
            End If
            ' An empty grid still yields Num 1, matching the message that X0Y0Z0 data will be
            ' made.
            Num = 1
        ElseIf ist = 1 Then
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        ' Reached only after every check has passed, with all fields, flags and paths set.
        Return True
    End Function
End Class
