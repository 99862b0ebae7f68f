' Validates the milling parameters typed into the form and the hole rows in DataGridView1 before
' NC data is made. Each accepted value is converted into a shared field (CutterD, Pitch, Feed,
' AprR and others), which the form's other code can then read. Radio-button choices become integer
' flags, and the three output paths are built from one directory. Rows are checked in order until
' a terminator row, and Num ends up holding the count of usable rows. Any failed check shows a
' message in English or Japanese and stops at once, so fields set before that point keep their new
' values.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check passes; ist = 1 turns on the interactive parts, which are
    ''' the corner-approach dialog and the final row-count message.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Only these twelve boxes are tested for blanks here; the directory and file-name boxes
        ' are checked further down.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtZFchange.Text = "" Or txtDia.Text = "" Or txtD.Text = "" _
       Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' If NumbersOnly reports failure, the function returns False with no message of its own.
        If Not NumbersOnly(txtZrapid, txtRr, txtZFchange, txtDia, txtD, txtFeed, txtSpeed, _
            txtPitch, txtD2, txtFeed2, txtSpeed2, txtKaisu) Then Return False

        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The cutter radius is half the diameter, so a diameter of 10 gives CutR = 5.
        CutR = CutterD / 2.0

        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        ' CInt rounds to an even integer, so an entry of 0.5 becomes 0 and is then rejected by the
        ' check below.
        DNo = CInt(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The finishing diameter is copied from the roughing diameter rather than read from a box,
        ' so CutR2 always equals CutR.
        CutterD2 = CutterD
        LblDia2.Text = CStr(CutterD2)
        CutR2 = CutterD2 / 2.0

        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        DNo2 = CInt(txtD2.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Rapid height and feed-change height may be zero, unlike the tool values above; only
        ' negative values are refused.
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ZFchange = CDbl(txtZFchange.Text)
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' MinusRr is the R−r difference, which is subtracted from each row's corner R to give that
        ' row's approach radius.
        MinusRr = CDbl(txtRr.Text)
        If MinusRr < 0 Then
            If English Then
                MsgBox("Deference between Corner R(Length/2) and Approach r (R-r) is Minus Value.", , "Error!")
            Else
                MsgBox("コーナーＲ（縦幅／２）とアプローチ円の半径の差に、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' The unit choice is encoded as 1, 2 or 3 according to which radio button is checked.
        If rbnUnit1.Checked Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked Then
            DataUnit = 2
        Else
            DataUnit = 3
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

        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        Else
            ' Each path is the directory and the file name joined with a backslash; the directory
            ' is not checked for existence.
            FilePath = txtDir.Text & "\" & txtFile.Text
            FilePath2 = txtDir.Text & "\" & txtFile2.Text
            FilePath3 = txtDir.Text & "\" & txtFile3.Text
        End If

        Num = 0
        ' Num2 is the full row count of the grid, while Num counts the rows that pass.
        Num2 = DataGridView1.RowCount
        Dim i As Integer
        Dim flag4 As Integer = 0 '１＝４隅のアプローチ警告処理済み
        SimaFlag = 0

        ' Rows are scanned in order, and the first row with X, Y, Z, W and H all zero ends the
        ' scan, so later rows are neither checked nor counted.
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value  '始点ｘ座標
            Yv = DataGridView1.Item(1, i).Value  '始点ｙ座標
            Zv = DataGridView1.Item(2, i).Value  '始点ｚ座標 
            Av = DataGridView1.Item(3, i).Value  '半径（R）
            Wv = DataGridView1.Item(4, i).Value  '横幅直線(W)有り
            Hv = DataGridView1.Item(5, i).Value  '縦幅直線(H)有り
            Rv = DataGridView1.Item(6, i).Value  '四隅Ｒ有り
            Ev = DataGridView1.Item(7, i).Value  '荒取高さ 
            Fv = DataGridView1.Item(8, i).Value  '回転角度 

            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                Exit For
            End If

            If Wv <= 0 Or Hv <= 0 Or Rv <= 0 Then
                If English = True Then
                    MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
                End If
                Return False
            End If

            If Ev <= 0 Then
                If English Then
                    MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
                End If
                Return False
            End If

            ' The straight part of the width, W − 2R, must be positive: W=30 and R=10 leave 10,
            ' while W=20 and R=10 leave 0 and are refused.
            If Wv - Rv * 2.0 <= 0 Then
                If English = True Then
                    MsgBox("Width Line is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("横幅の直線が０か、マイナス値になります。", , "エラー！")
                End If
                Return False
            End If

            If Hv - Rv * 2.0 <= 0 Then
                If English = True Then
                    MsgBox("Length is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("縦幅の直線が０か、マイナス値になります。", , "エラー！")
                End If
                Return False
            End If

            ' For example, Rv=10 and MinusRr=3 give AprR=7, so a diameter of 10 (radius 5) passes
            ' but a diameter of 16 (radius 8) fails.
            AprR = Rv - MinusRr
            If CutR > AprR Or CutR2 > AprR Then
                If English Then
                    MsgBox("Cutter Radius is bigger than Approach Radius.", , "Error!")
                Else
                    MsgBox("工具径がアプローチ円弧より大きいです。 ", , "エラー！")
                End If
                Return False
            End If

            If ist = 1 Then
                ' The dialog appears at most once per call, for the first row whose height and
                ' width both exceed 2D+1 (more than 21 when D=10). Cancel aborts the run; any
                ' other result sets flag4 so that later rows skip the dialog.
                If flag4 = 0 And Hv > CutterD * 2.0 + 1.0 And Wv > CutterD * 2.0 + 1.0 Then
                    If Dialog4kaku.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        If English Then
                            MsgBox("Cancel the NC Data Making.", , "Warning!")
                        Else
                            MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                        End If
                        Return False
                    Else
                        flag4 = 1
                    End If
                End If
            End If

            ' Any failing row returns early, so on success Num equals the number of rows before
            ' the terminator.
            Num = Num + 1
        Next

        ' Num is zero when the grid is empty or its first row is the terminator.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Return False
        End If

        If ist = 1 Then
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If
        Return True
    End Function

End Class
