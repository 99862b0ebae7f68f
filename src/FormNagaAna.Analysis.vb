' Checks the form's machining inputs and copies them into shared fields before NC data is
' produced. The analysis function reads each text box and option button in a fixed order. At the
' first blank, non-numeric or out-of-range value it shows a message box in English or Japanese and
' returns False, so fields assigned before that check keep their new values. Along the way it
' derives the radii, the approach radius and the three output paths, and it counts the leading
' coordinate rows in the grid. When ist is 1 it may also open a dialog and report the row count.
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form
    '　警告　Ｖ４．００以降に直径入力をプログラム中に直接指定に対応。

    'ナガレ穴加工専用のデータ解析
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Sixteen boxes must be non-empty before any conversion; txtZFeed is left out here because
        ' it is required only when G01 is selected further down.
        If txtZrapid.Text = "" Or _
            txtRr.Text = "" Or _
            txtRH.Text = "" Or _
            txtFH.Text = "" Or _
            txtZFchange.Text = "" Or _
            txtYoko.Text = "" Or _
            txtTate.Text = "" Or _
            txtDia.Text = "" Or _
            txtD.Text = "" Or _
            txtFeed.Text = "" Or _
            txtSpeed.Text = "" Or _
            txtPitch.Text = "" Or _
            txtD2.Text = "" Or _
            txtFeed2.Text = "" Or _
            txtSpeed2.Text = "" Or _
            txtKaisu.Text = "" Then

            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' A False result from NumbersOnly stops the run here, and this method shows no message of
        ' its own for it.
        If Not NumbersOnly(txtZrapid, txtRr, txtRH, txtFH, txtZFchange, txtYoko, txtTate, txtDia, _
            txtD, txtFeed, txtSpeed, txtPitch, txtD2, txtFeed2, txtSpeed2, txtKaisu) Then
            analysis = False
            Exit Function
        End If

        '切削直径

        CutterD = CDbl(txtDia.Text)
        ' Zero is rejected as well as negatives, because CutR feeds the approach-radius comparison
        ' below.
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR is half the diameter, e.g. a diameter of 10 gives 5.
        CutR = CutterD / 2
        '切込ピッチ
        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        '粗取りＤ
        DNo = CInt(txtD.Text)
        '粗取り送り速度
        Feed = CInt(txtFeed.Text)
        '粗取り回転数
        Speed = CInt(txtSpeed.Text)
        ' CInt rounds the text, so an entry like 0.4 becomes 0 and is rejected here.
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        '仕上げ直径
        CutterD2 = CutterD
        ' The finish diameter is always copied from the rough diameter and only shown in LblDia2,
        ' so CutR2 always equals CutR.
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2
        ' Kaisu is the count checked right below; it must be at least 1 after rounding.
        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        '仕上げＤ
        DNo2 = CInt(txtD2.Text)
        '仕上げ送り速度
        Feed2 = CInt(txtFeed2.Text)
        '仕上げ回転数
        Speed2 = CInt(txtSpeed2.Text)
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        '早送り高さ　a0
        RapidZ = CDbl(txtZrapid.Text)
        ' Zero is accepted for the rapid height, unlike the rough height, which must be positive.
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        '切削送り高さ　c　　お知らせ
        ZFchange = CDbl(txtZFchange.Text)
        ' As with the rapid height, only negative cutting-feed heights are refused.
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        'マイナスＲ r
        MinusRr = CDbl(txtRr.Text)
        ' MinusRr may be zero, which makes the approach radius equal the corner radius.
        If MinusRr < 0 Then
            If English Then
                MsgBox("Deference between Corner R(Length/2) and Approach r (R-r) is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        '横幅　a1　W
        Yoko = CDbl(txtYoko.Text)
        '縦幅　b1　L
        Tate = CDbl(txtTate.Text)
        ' The corner radius is half the length, e.g. Tate 20 gives CornerR 10; it is assigned
        ' before the length is validated.
        CornerR = Tate / 2
        If Yoko <= 0 Or Tate <= 0 Then
            If English Then
                MsgBox("Width or Length is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("横幅、縦幅に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' Equal width and length are also refused, so the width must strictly exceed the length.
        If (Yoko - Tate) <= 0 Then
            If English Then
                MsgBox("Width Line is less than Length Line.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("横幅が縦幅より短いです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        '荒取り高さ
        RoughH = CDbl(txtRH.Text)
        '仕上げ高さ
        FinishH = CDbl(txtFH.Text)

        ' Only the rough height has a range check, and this check happens after both heights have
        ' been read.
        If RoughH <= 0 Then
            If English Then
                MsgBox("Rough Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' The approach radius is the corner radius minus MinusRr, e.g. CornerR 10 and MinusRr 3
        ' give AprR 7.
        AprR = CornerR - MinusRr

        ' With AprR 7, a diameter of 16 (radius 8) fails while 14 (radius 7) passes, since
        ' equality is allowed.
        If (CutR > AprR) Or (CutR2 > AprR) Then
            If English Then
                MsgBox("Cutter Radius is bigger than Approach Radius.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径がアプローチ円弧より大きいです。 ", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        'すくい角の角度 x
        SimaFlag = 0

        ' This applies only when ist is 1 and the length exceeds twice the diameter plus 1, e.g.
        ' diameter 10 needs Tate above 21.
        If ist = 1 AndAlso Tate > ((CutterD * 2) + 1) Then
            '仕掛り形状を作る場合は４角のすくい角を入力させる。
            SimaFlag = 1
            ' SimaFlag is already 1 when the dialog opens, so it stays 1 after a cancel even
            ' though the function returns False.
            If Dialog4kaku.ShowDialog() = Windows.Forms.DialogResult.Cancel Then

                If English Then
                    MsgBox("Cancel the NC Data Making.", MsgBoxStyle.OkOnly, "Warning!")
                Else
                    MsgBox("ＮＣデータの作成を中止します。", MsgBoxStyle.OkOnly, "警告！")
                End If
                analysis = False
                Exit Function
            End If
        End If
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        '単位
        If rbnUnit1.Checked = True Then
            ' DataUnit is 1 when rbnUnit1 is checked, 2 for rbnUnit1000, and 3 when neither is
            ' checked.
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3 '未指定
        End If

        'G01の使用
        If rbnG01.Checked = True Then
            G01Mode = 1
            ' The Z feed box is read only in G01 mode, so in the other mode its content is
            ' ignored.
            If txtZFeed.Text = "" Then
                If English Then
                    MsgBox("Z Down G01 Feed Rate is necessary. ", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("Ｇ０１が選択されているので、送り速度を入れてください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            ' As with the other feeds, CInt rounding means a small fraction here becomes 0 and is
            ' refused.
            ZFeed = CInt(txtZFeed.Text)
            If ZFeed <= 0 Then
                If English Then
                    MsgBox("Z Down Feed Rate is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("Ｚの下降の送り速度が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                analysis = False
                Exit Function
            End If

        Else
            G01Mode = 0
        End If

        'NC用の加工データの作成
        If rbnNC.Checked = True Then
            NCflag = 1
        Else
            NCflag = 0
        End If

        'ヘリカル加工用のフラグ
        If rbnHerical.Checked = True Then
            Herical = 1
        Else
            Herical = 0
        End If

        If rbnLeft.Checked = True Then
            SLeft = 1
        Else
            SLeft = 0
        End If

        ' All four names are required before any path is built.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Each path joins the directory and a file name with a backslash, e.g. "C:\NC" and "a.nc"
        ' give "C:\NC\a.nc".
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        'DataGridViewの数
        Num = 0
        ' Num counts the data rows and Num2 holds the grid's full row count, which bounds the
        ' scan.
        Num2 = Me.DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1 'Num2行数
            Xv = CDbl(Me.DataGridView1.Item(0, i).Value)
            Yv = CDbl(Me.DataGridView1.Item(1, i).Value)
            Zv = CDbl(Me.DataGridView1.Item(2, i).Value)
            Av = CDbl(Me.DataGridView1.Item(3, i).Value)
            ' The scan stops at the first row whose four values are all zero, so nonzero rows
            ' after it are not counted.
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num = Num + 1 'データ行Num

        Next

        If Num = 0 Then
            If ist = 1 Then
                If English Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", MsgBoxStyle.OkOnly, "Confirmation")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", MsgBoxStyle.OkOnly, "確認")
                End If
            End If
            ' With no data rows, Num is forced to 1 so that one row at X0Y0Z0 is produced, as the
            ' message says.
            Num = 1
        Else
            ' The row count is only shown when ist is 1; other callers get no message.
            If ist = 1 Then
                If English Then
                    MsgBox("Data is " & CStr(Num) & " Lines.")
                Else
                    MsgBox("データは " & CStr(Num) & " 行です。")
                End If
            End If
        End If

        ' True is reached only after every check above has passed.
        analysis = True

    End Function

End Class
