' Checks and loads the cutting parameters for a rounded-rectangle pocket from this form's text
' boxes, radio buttons and grid into shared fields that other members read when building the NC
' data. analysis works as a fixed chain of checks: the first one that fails shows a message in
' English or Japanese, depending on English, and returns False, so fields before that point may
' already be updated. Passing 1 as ist turns on the interactive steps, which are the Dialog4kaku
' prompt and the messages about grid row counts. It returns True only after every check passes and
' the grid rows have been counted.
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    Private Function analysis(ByVal ist As Integer) As Boolean
        ' Every required box is tested for an empty string before any numeric conversion. The Or
        ' operators evaluate all of the tests, and any single blank aborts. txtZFeed is not in
        ' this list because it is only needed in G01 mode.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtCornerR.Text = "" _
            Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The same boxes go to NumbersOnly. If it rejects them, the function stops without
        ' converting any of them.
        If Not NumbersOnly(txtZrapid, txtRr, txtRH, txtFH, txtZFchange, txtYoko, txtTate, _
            txtCornerR, txtDia, txtD, txtFeed, txtSpeed, txtPitch, txtD2, txtFeed2, txtSpeed2, _
            txtKaisu) Then Return False

        ' The text is converted implicitly to the numeric field. CutR, half the diameter, is used
        ' later in the approach-radius check.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        Else
            CutR = CutterD / 2
        End If

        Pitch = txtPitch.Text

        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        DNo = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text

        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The finish tool is always given the rough tool's diameter, so CutR2 always equals CutR.
        ' LblDia2 only displays that value.
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2

        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        DNo2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text

        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text
        ' RapidZ, ZFchange and MinusRr may be zero and are rejected only when negative. The size
        ' and height values further down must be strictly positive.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        MinusRr = txtRr.Text
        If MinusRr < 0 Then
            If English = True Then
                MsgBox("Deference between Corner R and Approach r (R-r) is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("コーナーＲとアプローチ円の半径の差に、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        Yoko = txtYoko.Text
        Tate = txtTate.Text
        CornerR = txtCornerR.Text

        If Yoko <= 0 Or Tate <= 0 Or CornerR <= 0 Then
            If English = True Then
                MsgBox("Width or Length or Corner R is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        ElseIf Yoko - (CornerR * 2) <= 0 Then 'Yoko-CornerR*2
            If English = True Then
                MsgBox("Width Line is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("横幅の直線が０か、マイナス値になります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        ElseIf Tate - (CornerR * 2) <= 0 Then
            If English = True Then
                MsgBox("Length is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("縦幅の直線が０か、マイナス値になります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        RoughH = txtRH.Text
        FinishH = txtFH.Text
        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The approach arc radius is the corner radius reduced by the R-r value. For example,
        ' CornerR 10 and Rr 2 give AprR 8. A 16 mm cutter (CutR 8) passes, but a 17 mm cutter
        ' (CutR 8.5) fails.
        AprR = CornerR - MinusRr
        If CutR > AprR Or CutR2 > AprR Then
            If English = True Then
                MsgBox("Cutter Radius is bigger than Approach Radius.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("工具径がアプローチ円弧より大きいです。 ", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' SimaFlag is reset on every call and set to 1 only when ist is 1 and both sides exceed
        ' twice the diameter plus 1. For example, with CutterD 10 both Tate and Yoko must be over
        ' 21. Cancelling Dialog4kaku aborts the whole run.
        SimaFlag = 0
        If ist = 1 Then
            If Tate > (CutterD * 2 + 1) And Yoko > (CutterD * 2 + 1) Then
                SimaFlag = 1
                If Dialog4kaku.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", MsgBoxStyle.OkOnly, "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", MsgBoxStyle.OkOnly, "警告！")
                    End If
                    Return False
                End If
            End If
        End If

        If RdoBtnYes.Checked = True Then 'G92を使う
            G92 = 1
        Else
            G92 = 0
        End If

        ' DataUnit becomes 1 for rbnUnit1, 2 for rbnUnit1000, and 3 when neither is checked.
        If rbnUnit1.Checked = True Then 'UNITSは、小数点1位
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        ' The Z down feed is read and checked only in G01 mode. In any other mode txtZFeed is
        ' ignored and ZFeed keeps its earlier value.
        If rbnG01.Checked = True Then 'G01モード
            G01Mode = 1
            If txtZFeed.Text = "" Then
                If English = True Then
                    MsgBox("Z Down G01 Feed Rate is necessary. ", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("Ｇ０１が選択されているので、送り速度を入れてください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            Else
                ZFeed = txtZFeed.Text
                If ZFeed <= 0 Then
                    If English = True Then
                        MsgBox("Z Down Feed Rate is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("Ｚの下降の送り速度が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
            End If
        Else
            G01Mode = 0
        End If

        If rbnNC.Checked = True Then 'NCモード
            NCflag = 1
        Else
            NCflag = 0
        End If

        If rbnHerical.Checked = True Then 'ヘリカルモード
            Herical = 1
        Else
            Herical = 0
        End If

        If rbnLeft.Checked = True Then 'Ｌeft mode
            SLeft = 1
        Else
            SLeft = 0
        End If

        ' The directory and all three file names must be present. Each path is then built by
        ' joining the directory and the name with a backslash.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' Rows are counted from the top of the grid until the first row whose four columns are all
        ' zero, and later rows are ignored. For example, rows (5,5,-1,0), (0,0,0,0) and (3,3,0,0)
        ' give Num 1.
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

        ' When no usable row exists, Num is still forced to 1. The message describes this as
        ' making the data at X0Y0Z0. That message, like the row-count message, appears only when
        ' ist is 1.
        If Num = 0 Then
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", MsgBoxStyle.OkOnly, "エラー！")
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
        Return True
    End Function

End Class
