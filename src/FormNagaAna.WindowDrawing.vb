' Saves the long-hole form's settings and grid of points to two text files in the start folder,
' restores them on load, and draws previews of the roughing, finish and confirmation output files.
' Load reads Nagaana.ini line by line into text boxes, shared variables and option buttons. It
' then reads NagaanaData.ini into the grid, and FormClosing writes both files back in the same
' layout. Each preview button checks analysis(0) and that its file exists, then calls ZukeiPlot to
' write the slot outlines for the grid rows to File9 and Area1. It passes the file to ncplotC and
' opens FormGraphCircle only when ncplotC does not return 1.
Option Explicit On

Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settings go to two files in the start folder, and both are overwritten on every close.
    ''' Nagaana.ini holds one value per line, and its order must match the reads in FormNagaAna_Load
    ''' exactly. A new field must be added at the same place in both.
    ''' </summary>
    Private Sub FormNagaAna_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both files are written inside one Try, so a failure on Nagaana.ini skips
        ' NagaanaData.ini; the error is only shown, e.Cancel stays unset and the form still
        ' closes.
        Try
            '終了した時の処理
            Dim i As Integer

            Dim swFile As System.IO.StreamWriter
            'ファイルを開く
            swFile = New System.IO.StreamWriter(Curdr & "\Nagaana.ini")
            Using swFile

            swFile.WriteLine(txtDia.Text)
            swFile.WriteLine(txtD.Text)
            swFile.WriteLine(txtPitch.Text)
            swFile.WriteLine(txtFeed.Text)
            swFile.WriteLine(txtSpeed.Text)

            swFile.WriteLine(txtD2.Text)
            swFile.WriteLine(txtKaisu.Text)
            swFile.WriteLine(txtFeed2.Text)
            swFile.WriteLine(txtSpeed2.Text)

            swFile.WriteLine(txtZrapid.Text)
            swFile.WriteLine(txtZFeed.Text)
            swFile.WriteLine(txtRr.Text)
            swFile.WriteLine(txtZFchange.Text)
            swFile.WriteLine(txtRH.Text)
            swFile.WriteLine(txtFH.Text)

            swFile.WriteLine(txtYoko.Text)      'W
            swFile.WriteLine(txtTate.Text)      'L

            ' Two-way groups write 1 for the named button and 0 otherwise; Load checks for 1 and
            ' selects the partner button (RdoBtnNo, rbnG00, rbnNoNC, rbnPitch, rbnCnt) for any
            ' other value.
            If RdoBtnYes.Checked = True Then
                swFile.WriteLine("1")   'Use G92 Code
            Else
                swFile.WriteLine("0")   'Not use G92 code
            End If

            ' Three unit buttons share one line: rbnUnit1 writes 1, rbnUnit1000 writes 2, anything
            ' else 3; Load maps 1 and 2 back to the same buttons and any other value, including 3,
            ' to rbnUnit100.
            If rbnUnit1.Checked = True Then
                swFile.WriteLine("1")   'DataUnit
            ElseIf rbnUnit1000.Checked = True Then
                swFile.WriteLine("2")   'DataUnit
            Else
                swFile.WriteLine("3")   'DataUnit
            End If
            If rbnG01.Checked = True Then
                swFile.WriteLine("1")   'G01Mode
            Else
                swFile.WriteLine("0")   'G00Mode
            End If
            If rbnNC.Checked = True Then
                swFile.WriteLine("1")   'NC Data
            Else
                swFile.WriteLine("0")
            End If
            If rbnHerical.Checked = True Then
                swFile.WriteLine("1")
            Else
                swFile.WriteLine("0")
            End If
            If rbnLeft.Checked = True Then
                swFile.WriteLine("1")
            Else
                swFile.WriteLine("0")
            End If

            ' The folder and three file names follow the six option codes, matching the reads Load
            ' does after it has set the option buttons.
            swFile.WriteLine(txtDir.Text)
            swFile.WriteLine(txtFile.Text)
            swFile.WriteLine(txtFile2.Text)
            swFile.WriteLine(txtFile3.Text)

            swFile.Close()
            End Using

            Dim swFile2 As System.IO.StreamWriter
            'ファイルを開く
            swFile2 = New System.IO.StreamWriter(Curdr & "\NagaanaData.ini")
            Using swFile2

            Num2 = DataGridView1.RowCount
            'ループ
            For i = 0 To Num2 - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value

                ' Saving stops at the first row whose four values are all zero; rows (10,5,-3,0),
                ' (0,0,0,0), (20,5,-3,0) save only the first, so an all-zero row ends the stored
                ' list.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                ' Each saved line is X, Y, Z and angle separated by single spaces, the layout Load
                ' splits on.
                swFile2.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next i

            swFile2.Close()
            End Using
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "Nagaana.ini or NagaanaData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Nagaana.ini または、NagaanaData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormNagaAna_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr is set before the Try, so FormClosing and ZukeiPlot have the folder even if
        ' reading fails.
        Curdr = Application.StartupPath
        Try
            'ファイル読み込み
            If System.IO.File.Exists(Curdr & "\Nagaana.ini") = True Then
                Using sr1 As New System.IO.StreamReader(Curdr & "\Nagaana.ini")
                txtDia.Text = sr1.ReadLine
                txtD.Text = sr1.ReadLine
                txtPitch.Text = sr1.ReadLine
                txtFeed.Text = sr1.ReadLine
                txtSpeed.Text = sr1.ReadLine

                txtD2.Text = sr1.ReadLine
                txtKaisu.Text = sr1.ReadLine
                txtFeed2.Text = sr1.ReadLine
                txtSpeed2.Text = sr1.ReadLine

                txtZrapid.Text = sr1.ReadLine
                txtZFeed.Text = sr1.ReadLine
                txtRr.Text = sr1.ReadLine
                txtZFchange.Text = sr1.ReadLine
                txtRH.Text = sr1.ReadLine
                txtFH.Text = sr1.ReadLine

                txtYoko.Text = sr1.ReadLine
                txtTate.Text = sr1.ReadLine

                G92 = sr1.ReadLine      'Use G92 Code
                DataUnit = sr1.ReadLine      'DataUnit
                G01Mode = sr1.ReadLine      'G01Mode
                NCflag = sr1.ReadLine      'NC dataon
                Herical = sr1.ReadLine
                SLeft = sr1.ReadLine

                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If

                If G01Mode = 1 Then
                    rbnG01.Checked = True
                Else
                    rbnG00.Checked = True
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

                txtDir.Text = sr1.ReadLine      'directory
                txtFile.Text = sr1.ReadLine
                txtFile2.Text = sr1.ReadLine
                txtFile3.Text = sr1.ReadLine

                sr1.Close()
                End Using
            End If

            Dim str As String
            Dim number As Integer
            Dim strArr() As String
            ' Each line needs at least four space-separated numbers; fewer fields or a non-number
            ' makes the index or CDbl throw, which jumps to the Catch and skips the English
            ' captions below.
            If System.IO.File.Exists(Curdr & "\NagaanaData.ini") = True Then
                Dim sr2 As New System.IO.StreamReader(Curdr & "\NagaanaData.ini")
                Using sr2
                number = 0
                Do
                    str = sr2.ReadLine
                    If str Is Nothing Then
                        Exit Do
                    End If
                    strArr = str.Split(New Char() {" "c})
                    ' One row is appended per line and number counts lines, so grid row n is
                    ' filled from line n of the file as long as the grid starts empty.
                    DataGridView1.Rows.Add()
                    DataGridView1(0, number).Value = CDbl(strArr(0))
                    DataGridView1(1, number).Value = CDbl(strArr(1))
                    DataGridView1(2, number).Value = CDbl(strArr(2))
                    DataGridView1(3, number).Value = CDbl(strArr(3))
                    number = number + 1
                Loop
                sr2.Close()
                End Using
            End If
            ' Captions change only when English is set; otherwise the designer's captions remain,
            ' and column 3 is the only grid header renamed.
            If English = True Then
                Me.Text = "LONG HOLE (OFFSET G41)"
                Label1.Text = "LONG HOLE"
                Label19.Text = "Height of Rapid Move"
                Label6.Text = "Z Down"
                Label3.Text = "Deference Corner R(Length/2) and Approach r (R-r)"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Height(+)"
                Label38.Text = "Finish Height(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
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
                rbnLeft.Text = "Left"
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
                DataGridView1.Columns.Item(3).HeaderText = "Angle"

            End If

        Catch ex As Exception
            ' Any read or parse failure lands here, after whatever fields and rows were already
            ' loaded.
            If English = True Then
                MsgBox(Curdr & "\Nagaana.ini or \NagaanaData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Nagaana.iniまたは、\NagaanaData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Using NewForm As New FormGraphCircle
        Dim msg As String
        ' When analysis(0) is False the click does nothing; the file check and drawing run only
        ' after it succeeds.
        If analysis(0) = False Then
        Else
            If System.IO.File.Exists(FilePath) Then
            Else
                If English = True Then
                    msg = "There is no Roughing file."
                    MessageBox.Show(msg, "Confirmation")
                    ' Exit Sub leaves the Using block, which still disposes NewForm.
                    Exit Sub
                Else
                    msg = "荒取りファイル名が存在しません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            ' ZukeiPlot(1) builds outlines down to RoughH below each row's Z before ncplotC reads
            ' the roughing file; a return of 1 from ncplotC stops before the dialog opens.
            ZukeiPlot(1)
            If ncplotC(FilePath) = 1 Then
                If English = True Then
                    msg = "Ther is an Error. and Can't Display."
                    MessageBox.Show(msg, "Confirmation")
                    Exit Sub
                Else
                    msg = "エラーがあるので描画できません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            NewForm.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using NewForm As New FormGraphCircle
        Dim msg As String
        If analysis(0) = False Then
        Else
            If System.IO.File.Exists(FilePath2) Then
            Else
                If English = True Then
                    msg = "There is no Finish File."
                    MessageBox.Show(msg, "Confirmation")
                    Exit Sub
                Else
                    msg = "仕上げファイル名が存在しません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            ' ZukeiPlot(2) uses FinishH, so the outline depth follows the finish height.
            ZukeiPlot(2)
            If ncplotC(FilePath2) = 1 Then
                If English = True Then
                    msg = "Ther is an Error. and Can't Display."
                    MessageBox.Show(msg, "Confirmation")
                    Exit Sub
                Else
                    msg = "エラーがあるので描画できません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            NewForm.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using NewForm As New FormGraphCircle
        Dim msg As String
        If analysis(0) = False Then
        Else
            If System.IO.File.Exists(FilePath3) Then
            Else
                If English = True Then
                    msg = "There is no Confirmation File."
                    MessageBox.Show(msg, "Confirmation")
                    Exit Sub
                Else
                    msg = "確認ファイル名が存在しません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            ' The confirmation view draws its outlines at the roughing depth, the same as BtnDisp.
            ZukeiPlot(1)
            If ncplotC(FilePath3) = 1 Then
                If English = True Then
                    msg = "Ther is an Error. and Can't Display."
                    MessageBox.Show(msg, "Confirmation")
                    Exit Sub
                Else
                    msg = "エラーがあるので描画できません。"
                    MessageBox.Show(msg, "確認")
                    Exit Sub
                End If
            End If
            NewForm.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim ZZ As Double
        ' File9 is recreated on each call and Area1 is cleared, so both hold only the rows drawn
        ' now.
        Ssw = New System.IO.StreamWriter(Curdr & "\File9")
        Area1.clear()
        Dim i As Integer
        ' Rows 0 to Num-1 are drawn, each giving a top outline at Zv and a bottom outline at ZZ.
        For i = 0 To Num - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            Angle = Av

            ' ZZ is the outline's lower level: with Zv = 0 and RoughH = 5, flag 1 gives ZZ = -5;
            ' any flag other than 1 uses FinishH instead.
            If flag = 1 Then
                ZZ = Zv - RoughH
            Else
                ZZ = Zv - FinishH
            End If

            ' Record 1014 carries the row's X, Y, Z, CutR and 1.0.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " 1.0")
            ' Angle holds this row's angle when Kakudo is called; the arrays xy3, xy6, xy7, xy10,
            ' cnt2 and cnt4 read below are added to the row's X and Y as offsets.
            Kakudo(Tate, Yoko, CornerR, 0.0#, 0)

            ' Each of the four points is shifted by CutR with X/Y signs (-,+), (-,-), (+,-),
            ' (+,+); with CutR = 3 the xy3 point moves 3 down in X and 3 up in Y.
            Area1.pnt((Xv + xy3(1)) - CutR, Yv + xy3(2) + CutR, Zv)
            Area1.pnt((Xv + xy6(1)) - CutR, Yv + xy6(2) - CutR, Zv)
            Area1.pnt((Xv + xy7(1)) + CutR, Yv + xy7(2) - CutR, Zv)
            Area1.pnt((Xv + xy10(1)) + CutR, Yv + xy10(2) + CutR, Zv)
            ' Two 1011 records give the straight sides xy10 to xy3 and xy6 to xy7. Two -9988
            ' records give arcs about cnt2 and cnt4 with CornerR and the value 3, from xy3 to xy6
            ' and from xy7 to xy10.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

            ' The same four points and records repeat at ZZ, so File9 and Area1 hold a top and a
            ' bottom outline for every drawn row.
            Area1.pnt((Xv + xy3(1)) - CutR, Yv + xy3(2) + CutR, ZZ)
            Area1.pnt((Xv + xy6(1)) - CutR, Yv + xy6(2) - CutR, ZZ)
            Area1.pnt((Xv + xy7(1)) + CutR, Yv + xy7(2) - CutR, ZZ)
            Area1.pnt((Xv + xy10(1)) + CutR, Yv + xy10(2) + CutR, ZZ)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZZ & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZZ)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZZ & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZZ)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZZ & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZZ)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZZ & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZZ)
        Next i
        ' -9999 is written once, after all rows, to end the record list before the file is closed.
        Ssw.WriteLine("-9999")
        Ssw.Close()
    End Sub


End Class
