' Restores the form's settings when it loads and previews NC files on request. On load it reads
' two ini files from the program's startup folder. Shikaku.ini is read line by line in a fixed
' order into text boxes, mode flags, radio buttons and the DWELL list. ShikakuData.ini holds
' space-separated rows for the grid. Controls are then relabelled in English when English is set.
' Three click handlers share one flow: analysis(0), a check that the target file exists,
' ZukeiPlot, then ncplotC on that file, and a FormGraphCircle dialog only when ncplotC does not
' return 1.
Imports System.IO
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One Try covers both files and the English relabelling, so any read or conversion error jumps
    ''' to the single message box; values already loaded stay in place, and the later steps,
    ''' including relabelling, are skipped.
    ''' </summary>
    Private Sub FormSikakuana_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'サブディレクトリパスを作成'
        Curdr = Application.StartupPath

        Try
            ' lp is reused, first as the DWELL list index and then as the grid row index.
            Dim lp As Integer
            '初期値設定'
            If File.Exists(Curdr + "\Shikaku.ini") Then   '共通設定ファイル'
                Using myStream As New StreamReader(Curdr + "\Shikaku.ini")

                '共通設定ファイル読込'
                txtDia.Text = myStream.ReadLine
                txtD.Text = myStream.ReadLine
                txtPitch.Text = myStream.ReadLine
                txtFeed.Text = myStream.ReadLine
                txtSpeed.Text = myStream.ReadLine
                txtD2.Text = myStream.ReadLine
                txtKaisu.Text = myStream.ReadLine
                txtFeed2.Text = myStream.ReadLine
                txtSpeed2.Text = myStream.ReadLine
                txtZrapid.Text = myStream.ReadLine
                txtZFeed.Text = myStream.ReadLine
                txtRr.Text = myStream.ReadLine
                txtZFchange.Text = myStream.ReadLine
                txtRH.Text = myStream.ReadLine
                txtFH.Text = myStream.ReadLine
                txtYoko.Text = myStream.ReadLine
                txtTate.Text = myStream.ReadLine
                txtCornerR.Text = myStream.ReadLine
                '請求解除と単位系計算用 2012.05.27'
                G92 = CInt(myStream.ReadLine)    'G92モード'
                DataUnit = CInt(myStream.ReadLine)      '単位系'
                G01Mode = CInt(myStream.ReadLine)    'G01モード'
                NCflag = CInt(myStream.ReadLine)    'NCデータに外周長を記載するフラグ'
                Herical = CInt(myStream.ReadLine)   '角丸め指定フラグ ピッチ-0オーバーラップ-1
                SLeft = CInt(myStream.ReadLine)     '固定サイクル時の開始点

                '請求解除　2012.05.27'
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                ' Values other than 1 or 2, such as 0 or 3, fall through to the 1/100 mm unit.
                If DataUnit = 1 Then            '1mm単位'
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then        '1/1000mm単位'
                    rbnUnit1000.Checked = True
                Else                            '1/100mm単位'
                    rbnUnit100.Checked = True
                End If

                'G01モード'
                If G01Mode = 1 Then
                    rbnG01.Checked = True
                Else
                    rbnG00.Checked = True
                End If

                ' As with the other flags, only 1 picks the first button and every other value
                ' picks the second.
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If

                'ヘリカルフラグ'
                If Herical = 1 Then
                    rbnHerical.Checked = True
                Else
                    rbnPitch.Checked = True

                End If

                '引数1  固定サイクル時の開始点を左+外形にする'
                If SLeft = 1 Then
                    rbnLeft.Checked = True
                Else
                    rbnCnt.Checked = True
                End If

                ' The output folder and the three file names come after the six flag lines, so
                ' they are read only once those flags have parsed.
                txtDir.Text = myStream.ReadLine
                txtFile.Text = myStream.ReadLine
                txtFile2.Text = myStream.ReadLine
                txtFile3.Text = myStream.ReadLine
                'キリコミサイクルフラグ'2012.10.1追加'
                DeepMode = CInt(myStream.ReadLine)

                'Z軸突き上げフラグ'
                ZUpFlag = CInt(myStream.ReadLine)
                'DWELLフラグ'
                DwellFlag = CInt(myStream.ReadLine)

                'キリコミサイクルフラグに従いGUIを変更する'
                If DeepMode = 1 Then
                    RbnDeepYes.Checked = True
                    ' BtnSet is usable only when the deep-cut cycle is on, so the radio state and
                    ' the button state loaded here stay in step.
                    BtnSet.Enabled = True
                Else
                    RbnDeepNo.Checked = True
                    BtnSet.Enabled = False
                End If

                ' CDbl parses with the current culture, so a decimal separator that differs from
                ' the one used when the file was written can fail or misread.
                DepthPich = CDbl(myStream.ReadLine)
                Zup = CDbl(myStream.ReadLine)

                'DWELL秒数'2019.10.12'
                ListCount = CInt(myStream.ReadLine)
                For lp = 1 To ListCount
                    DwellStr(lp) = myStream.ReadLine
                Next

                myStream.Close()
                End Using
            End If
            ' This file is checked on its own, so grid rows load even when Shikaku.ini is missing.
            If File.Exists(Curdr + "\ShikakuData.ini") Then   '個別設定ファイル'

                Using myStream1 As New StreamReader(Curdr + "\ShikakuData.ini")
                Dim mySTR1 As String
                Dim mySTR2() As String
                'DataGridViewへ追加'
                lp = 0
                Do
                    mySTR1 = myStream1.ReadLine

                    ' ReadLine returns Nothing at end of file, which is the only exit from this
                    ' loop.
                    If mySTR1 Is Nothing Then
                        Exit Do
                    End If
                    ' A line such as "10 20 5 0" splits into four fields for columns 0 to 3; a
                    ' line with fewer fields, or a double space that leaves an empty field, throws
                    ' and keeps only the rows added so far.
                    mySTR2 = mySTR1.Split(" "c)
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, lp).Value = CDbl(mySTR2(0))
                    DataGridView1.Item(1, lp).Value = CDbl(mySTR2(1))
                    DataGridView1.Item(2, lp).Value = CDbl(mySTR2(2))
                    DataGridView1.Item(3, lp).Value = CDbl(mySTR2(3))   '2013.10.19追加'
                    lp = lp + 1
                Loop
                myStream1.Close()
                End Using
            End If
            ' All relabelling happens here, after the settings load; when English is False the
            ' labels are left as they are.
            If English = True Then
                Me.Text = "RECTANGLE (OFFSET G41)"
                Label1.Text = "RECTANGLE"
                Label19.Text = "Height of Rapid Move"
                Label6.Text = "Z Down"
                Label3.Text = "Deference Corner R and Approach r (R-r)"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Height(+)"
                Label38.Text = "Finish Height(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Corner R"
                Label36.Text = "Angle"

                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Offset D No. :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"

                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Offset D No. :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"

                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"

                Label11.Text = "Cutting Method"
                rbnPitch.Text = "Const Interval"
                rbnHerical.Text = "Herical"


                Label12.Text = "Start PT"
                rbnCnt.Text = "Center"
                rbnLeft.Text = "Left UP"

                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"

                btnRead.Text = "Add Read Data"
                btnWrite.Text = "Write Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnInputZ.Text = "Input Value"
                btnSelect.Text = "SELECT"

                Label17.Text = "Write Folder"
                Label42.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"
                Label15.Text = "Finish File Name"

                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"

                Label43.Text = "Cut Deep Cycle"
                RbnDeepNo.Text = "No"
                RbnDeepYes.Text = "Yes"
                BtnSet.Text = "SET"

                DataGridView1.Columns(3).HeaderText = "Angle"
            End If
        Catch ex As Exception
            If English = True Then
                ' Both file names appear because the single Catch cannot tell which file caused
                ' the failure.
                MsgBox(Curdr + "\Shikaku.ini or \ShikakuData.ini can't read." + vbCrLf + ex.Message)
            Else
                MsgBox(Curdr + "\Shikaku.iniまたは、\ShikakuData.iniファイルが読めません。" + vbCrLf + ex.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Roughing preview: it needs analysis(0) to succeed and FilePath to exist, draws with
    ''' ZukeiPlot(1), then shows the graph unless ncplotC reports an error.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim Result As Boolean
        ' The Using block disposes the dialog form on every path, including the early Exit Sub
        ' returns.
        Using FormGraph As New FormGraphCircle   'FormGraphインスタンス化'

        '文法チェック'
        Result = analysis(0)

        ' When analysis(0) returns False, nothing is shown here.
        If Result = True Then  '成功'

            If File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            '散布図描画'
            ZukeiPlot(1)

            '文法チェック'
            If ncplotC(FilePath) = 1 Then   'ファイル名に絶対パス記入'
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ' ShowDialog is modal, so the handler waits here until the graph form is closed and
            ' then disposes it.
            FormGraph.ShowDialog()  'フォームを表示'
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Same flow as the roughing preview, but it checks and plots FilePath2 and calls ZukeiPlot
    ''' with 2 instead of 1.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim Result As Boolean
        Using FormGraph As New FormGraphCircle    'FormGraphインスタンス化'

        '文法チェック'
        Result = analysis(0)

        If Result = True Then  '成功'
            ' Only the finish file is checked; the roughing and confirmation files do not matter
            ' to this button.
            If File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish File.", "Confirmation")
                Else
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            '散布図描画'
            ZukeiPlot(2)

            '文法チェック'
            If ncplotC(FilePath2) = 1 Then   'ファイル名に絶対パス記入'
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            FormGraph.ShowDialog()  'フォームを表示'
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Confirmation preview: it follows the roughing flow with FilePath3 and uses the same
    ''' ZukeiPlot(1) mode as roughing.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim Result As Boolean
        Using FormGraph As New FormGraphCircle    'FormGraphインスタンス化'

        '文法チェック'
        Result = analysis(0)

        If Result = True Then  '成功'
            ' A missing confirmation file stops the preview before anything is drawn.
            If File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            '散布図描画'
            ZukeiPlot(1)

            '文法チェック'
            If ncplotC(FilePath3) = 1 Then   'ファイル名に絶対パス記入'
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            FormGraph.ShowDialog()  'フォームを表示'
        End If
        End Using
    End Sub

End Class
