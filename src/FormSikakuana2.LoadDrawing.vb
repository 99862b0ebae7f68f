' Restores the form's saved settings and grid rows from two text files in the startup folder when
' the form loads, switches captions to English when the English flag is set, and provides three
' buttons that plot a generated file in a modal FormGraphCircle window. The load handler reads
' Shikaku2.ini in a strict line order into text boxes, shared flag fields and radio buttons. It
' then reads ShikakuData2.ini into DataGridView1, one space-separated row per line. Each display
' button follows the same sequence: analysis(0) must return True, the target file must exist,
' ZukeiPlot2 runs with a mode number, and a return of 1 from ncplotC blocks the display.
Imports System.AppDomain
Imports System.IO
Imports System.Text.Encoding
Imports UserMath

Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    Private Sub FormSikakuana2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intCount As Integer

        ' Curdr is a field shared with the rest of the class, and both settings files are resolved
        ' against it, so they must sit in the application's startup folder.
        Curdr = Application.StartupPath

        ' One Try covers both files and the English relabelling, so a failed read or conversion
        ' anywhere skips everything after it, including the caption change, while values already
        ' applied stay in place.
        Try
            If File.Exists(Curdr + "\Shikaku2.ini") = True Then
                ' The reads are positional: each ReadLine takes the next line, so the file's line
                ' order must match these statements exactly, and adding or removing one line
                ' shifts every later value into the wrong field.
                Using Sr As New System.IO.StreamReader(Curdr + "\Shikaku2.ini")
                txtDia.Text = Sr.ReadLine
                txtD.Text = Sr.ReadLine
                txtPitch.Text = Sr.ReadLine
                txtFeed.Text = Sr.ReadLine
                txtSpeed.Text = Sr.ReadLine
                txtD2.Text = Sr.ReadLine
                txtKaisu.Text = Sr.ReadLine
                txtFeed2.Text = Sr.ReadLine
                txtSpeed2.Text = Sr.ReadLine
                txtZrapid.Text = Sr.ReadLine
                txtRr.Text = Sr.ReadLine
                txtZFchange.Text = Sr.ReadLine
                ' These five lines go through CInt, so a non-numeric line throws and ends the load
                ' in the Catch.
                G92 = CInt(Sr.ReadLine)
                DataUnit = CInt(Sr.ReadLine)
                NCflag = CInt(Sr.ReadLine)
                Herical = CInt(Sr.ReadLine)
                SLeft = CInt(Sr.ReadLine)
                ' For each of these flags only the value 1 selects the first radio button; any
                ' other number selects the alternative.
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' This is a three-way choice: 1 selects rbnUnit1, 2 selects rbnUnit1000, and every
                ' other value, for example 0 or 5, falls through to rbnUnit100.
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                If Herical = 1 Then
                    rbnHerical.Checked = True
                Else
                    rbnPitch.Checked = True
                End If
                If SLeft = 1 Then
                    rbnLeft.Checked = True
                Else
                    rbnCnt.Checked = True
                End If
                ' The folder and the three file names follow the five flag lines and come before
                ' the deep-cycle values.
                txtDir.Text = Sr.ReadLine
                txtFile.Text = Sr.ReadLine
                txtFile2.Text = Sr.ReadLine
                txtFile3.Text = Sr.ReadLine

                DeepMode = CInt(Sr.ReadLine)
                ZUpFlag = CInt(Sr.ReadLine)
                DwellFlag = CInt(Sr.ReadLine)
                ' BtnSet can only be used when DeepMode is 1, so its enabled state stays in step
                ' with the selected deep-cycle option.
                If DeepMode = 1 Then
                    RbnDeepYes.Checked = True
                    BtnSet.Enabled = True
                Else
                    RbnDeepNo.Checked = True
                    BtnSet.Enabled = False
                End If
                DepthPich = CDbl(Sr.ReadLine)
                Zup = CDbl(Sr.ReadLine)
                ' ListCount gives how many of the following lines hold DwellStr entries. They fill
                ' indices 1 through ListCount, so index 0 is untouched and a count of 0 reads
                ' none. The count must not exceed DwellStr's upper bound.
                ListCount = CInt(Sr.ReadLine)
                For intCount = 1 To ListCount
                    DwellStr(intCount) = Sr.ReadLine
                Next
                Sr.Close()
                End Using
            End If

            If File.Exists(Curdr + "\ShikakuData2.ini") = True Then
                Using Sr As New System.IO.StreamReader(Curdr + "\ShikakuData2.ini")
                'データの格納
                Dim strData As String
                Dim strArrayData() As String
                Dim j As Integer = 0
                ' The loop reads until ReadLine returns Nothing at end of file. j is the grid row
                ' being filled and advances once per line.
                Do
                    strData = Sr.ReadLine
                    If strData Is Nothing Then
                        Exit Do
                    End If
                    ' Each line must hold at least nine values separated by single spaces. Two
                    ' spaces in a row give an empty field that CDbl rejects, and fewer fields
                    ' cause an index error; both end in the Catch. For example, "0 0 0 45 20 10 2
                    ' -5 -6" fills columns 0 to 8 of one row.
                    strArrayData = strData.Split(" ")

                    ' The row is added before its values are parsed, so a line that fails partway
                    ' leaves a partly filled row in the grid.
                    DataGridView1.Rows.Add()
                    DataGridView1(0, j).Value = CDbl(strArrayData(0))
                    DataGridView1(1, j).Value = CDbl(strArrayData(1))
                    DataGridView1(2, j).Value = CDbl(strArrayData(2))
                    DataGridView1(3, j).Value = CDbl(strArrayData(3))
                    DataGridView1(4, j).Value = CDbl(strArrayData(4))
                    DataGridView1(5, j).Value = CDbl(strArrayData(5))
                    DataGridView1(6, j).Value = CDbl(strArrayData(6))
                    DataGridView1(7, j).Value = CDbl(strArrayData(7))
                    DataGridView1(8, j).Value = CDbl(strArrayData(8))
                    j += 1
                Loop
                Sr.Close()
                End Using
            End If

            ' Only the English setting changes captions here; otherwise the controls keep the text
            ' they already have. Grid headers are renamed for columns 3 to 8 only.
            If English = True Then
                Me.Text = "RECTANGLE2 (OFFSET G41)"
                Label1.Text = "RECTANGLE2"
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Deference Corner R(Length/2) and Approach r (R-r)"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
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
                Label35.Text = "Comfirm File Name"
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
                DataGridView1.Columns(3).HeaderText = "Angle A"
                DataGridView1.Columns(4).HeaderText = "Width W"
                DataGridView1.Columns(5).HeaderText = "Length H"
                DataGridView1.Columns(6).HeaderText = "CornerR"
                DataGridView1.Columns(7).HeaderText = "RoughZ E"
                DataGridView1.Columns(8).HeaderText = "FinishZ F"
            End If

        Catch MyError As Exception

            ' The message names both files because the shared Try cannot tell which one failed.
            If English = True Then
                MsgBox(Curdr & "\Shikaku2.ini or \ShikakuData2.ini can't read." & vbCrLf & MyError.Message)
            Else
                MsgBox(Curdr & "\Shikaku2.iniまたは、\ShikakuData2.iniファイルが読めません。" & vbCrLf & MyError.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim Fg As New FormGraphCircle

        ' Nothing is shown unless analysis(0) returns True. The file check runs after that call,
        ' so it sees FilePath as it stands once analysis has run.
        If analysis(0) Then
            If File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            ' The roughing plot passes mode 1 here, the finish button passes 2, and the confirm
            ' button reuses 1.
            ZukeiPlot2(1)
            ' A return of 1 from ncplotC means the file cannot be plotted. Any other value opens
            ' the graph window modally and disposes it once it closes.
            If ncplotC(FilePath) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                Fg.ShowDialog()
                Fg.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same sequence as BtnDisp_Click, but uses the finish file in FilePath2 and
    ''' passes mode 2 to ZukeiPlot2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim Fg As New FormGraphCircle

        If analysis(0) Then
            If File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish File.", "Confirmation")
                Else
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            ZukeiPlot2(2)
            If ncplotC(FilePath2) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                Fg.ShowDialog()
                Fg.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same sequence as BtnDisp_Click, but uses the confirmation file in FilePath3
    ''' and reuses mode 1.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim Fg As New FormGraphCircle

        If analysis(0) Then
            If File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            ZukeiPlot2(1)
            If ncplotC(FilePath3) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                Fg.ShowDialog()
                Fg.Dispose()
            End If
        End If
    End Sub

End Class
