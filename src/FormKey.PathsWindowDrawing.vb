' Generates G-code for a slot with straight sides and rounded ends, cut counterclockwise with left
' cutter compensation. It also saves and restores the form's settings, and runs the three preview
' buttons. NagaSiage2 writes finishing passes to swf, and NagaCheck2 writes one check loop to swc.
' Both build the same points in a local frame centred on the slot, turn them through Angle with
' rot3dp and gorot, and write moves offset by the shared Xv, Yv and Zv. FormKey_Load and
' FormKey_FormClosing share a fixed line order for Keymizo.ini and KeymizoData.ini, and the
' closing handler reuses the shared Xv, Yv, Zv and Av fields while it saves grid rows.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Math


Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one finishing sequence to swf for a slot TateA by YokoA, centred at Xv, Yv. KaisuA
    ''' is the number of full loops. Zflag below 2 writes the approach from above, and Zflag 0 or 3
    ''' writes the final retract. So 0 does both, 1 does only the approach, 2 does neither and 3
    ''' does only the retract, which lets calls be chained at depth.
    ''' </summary>
    Private Sub NagaSiage2(ByVal TateA As Double, _
                            ByVal YokoA As Double, _
                            ByVal CornerA As Double, _
                            ByVal KaisuA As Integer, _
                            ByVal Zflag As Integer)

        ' This is √2, so AprR / Root2 puts a point 45° round the approach circle. For example,
        ' AprR = 4 gives B ≈ 2.828 on each axis.
        Const Root2 As Double = 1.41421356
        Dim axis(6) As Integer
        Dim muki(6) As Double
        Dim i As Integer

        Dim tate As Double
        Dim yoko As Double
        Dim A As Double
        Dim B As Double
        Dim zHeight As Double

        Dim P1(3) As Double
        Dim P2(3) As Double
        Dim P3(3) As Double
        Dim P4(3) As Double
        Dim p5(3) As Double
        Dim p6(3) As Double
        Dim p7(3) As Double
        Dim p8(3) As Double
        Dim p9(3) As Double
        Dim p10(3) As Double
        Dim p11(3) As Double
        Dim p12(3) As Double
        Dim p13(3) As Double
        Dim p14(3) As Double
        Dim p15(3) As Double

        Try
            ' AprR is the radius of the entry and exit arcs and is never less than CutR. For
            ' example, CornerA 5, MinusRr 4.5 and CutR 3 give 0.5, which is raised to 3. AprR is a
            ' shared field, so code run later sees this value.
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            ' rot3dp must run before any gorot call so that every point below is turned through
            ' the same Angle.
            axis(1) = 1 : axis(2) = 0 : muki(1) = Angle
            Call rot3dp(axis, muki)
            bxy(1) = 0.0 : bxy(2) = 0.0 : bxy(3) = 0.0

            ' In the local frame the slot spans X from -yoko to yoko, and the end arc centres sit
            ' at ±(yoko - CornerA). Example: TateA 10, YokoA 30 and CornerA 5 give tate 5 and yoko
            ' 15. Then p9 is (-10,0), p10 is (10,0), P3 is (-10,5), P4 is (-10,-5), p5 is (10,-5)
            ' and p6 is (10,5), before rotation.
            tate = TateA / 2.0
            yoko = YokoA / 2.0
            B = AprR / Root2
            ' P1 lies on a circle of radius AprR about p8, at 45° up and right. The G03 arc from
            ' P1 to P3, the top of that circle, reaches P3 heading in -X, tangent to the end arc
            ' that starts there. With AprR 3 and the sizes above, B ≈ 2.121, p8 is (-10,2) and P1
            ' is (-7.879,4.121).
            P1(1) = CornerA - yoko + B : P1(2) = tate - AprR + B
            Call gorot(P1)
            P2(1) = 0.0 : P2(2) = tate
            Call gorot(P2)
            P3(1) = CornerA - yoko : P3(2) = tate
            Call gorot(P3)
            P4(1) = CornerA - yoko : P4(2) = (0.0 - tate)
            Call gorot(P4)
            p5(1) = yoko - CornerA : p5(2) = (0.0 - tate)
            Call gorot(p5)
            p6(1) = yoko - CornerA : p6(2) = tate
            Call gorot(p6)

            ' p7 mirrors P1 below the slot: it sits at -45° on a circle of radius AprR about p11,
            ' so the exit arc leaves P4 heading in +X, tangent to the side.
            p7(1) = CornerA - yoko + B : p7(2) = (AprR - tate - B)
            Call gorot(p7)
            p8(1) = CornerA - yoko : p8(2) = tate - AprR
            Call gorot(p8)
            ' p9 is the centre of the left end arc and also the XY point where the path starts and
            ' ends. p10 is the centre of the right end arc.
            p9(1) = CornerA - yoko : p9(2) = 0.0
            Call gorot(p9)
            p10(1) = yoko - CornerA : p10(2) = 0.0
            Call gorot(p10)
            p11(1) = CornerA - yoko : p11(2) = 0.0 - tate + AprR
            Call gorot(p11)

            ' zHeight is the final depth and A the roughing depth, FinishH and RoughH below Zv.
            zHeight = Zv - FinishH
            A = Zv - RoughH

            ' The rapid move and descent are written only for Zflag 0 or 1; for 2 or 3 the tool is
            ' expected to be in place already.
            If Zflag < 2 Then
                swf.WriteLine("G00X" & Format$(Xv, "0.000") & "Y" & Format$(Yv, "0.000"))
                If ZFchange > 0 Then
                    ' B is reused here as the height where feed changes. This is safe because P1
                    ' and p7 were already computed from the earlier B. A positive ZFchange starts
                    ' the slower Z feed that far above Zv.
                    B = Zv + ZFchange
                Else
                    B = Zv
                End If
                ' G01Mode 1 feeds down at ZFeed and then sets Feed2 as the modal feed for the
                ' cutting moves that follow; otherwise Z moves at rapid.
                If G01Mode = 1 Then
                    swf.WriteLine("G01Z" & Format$(B, "0.000") & "F" & Format$(ZFeed, "0"))
                    swf.WriteLine("F" & Format$(Feed2, "0"))
                Else
                    swf.WriteLine("G00Z" & Format$(B, "0.000"))
                End If
                ' Goes first to the higher of the two depths. Example: Zv 0, RoughH 1 and FinishH
                ' 2 give A -1 and zHeight -2, so the tool stops at -1 and ramps to -2 on the way
                ' to p9.
                If A > zHeight Then
                    swf.WriteLine("G01Z" & Format$(A, "0.000"))
                Else
                    swf.WriteLine("G01Z" & Format$(zHeight, "0.000"))
                End If
            End If

            ' The ramp to zHeight happens only when this call wrote the approach and the roughing
            ' level is above the final depth. Otherwise only XY moves and Z stays where it is.
            If Zflag < 2 And A > zHeight Then
                '前加工で削るときは、アプローチ点を切り込み点
                swf.WriteLine("G01X" & Format$(Xv + p9(1), "0.000") & "Y" & Format$(Yv + p9(2), "0.000") & "Z" & Format$(zHeight, "0.000"))
            Else
                'その他は、アプローチ点すなわちポケットの中心点にいく
                swf.WriteLine("G01X" & Format$(Xv + p9(1), "0.000") & "Y" & Format$(Yv + p9(2), "0.000"))
            End If

            '左下のコーナーにアプローチする。
            swf.WriteLine("G01G41X" & Format$(Xv + P1(1), "0.000") & "Y" & Format$(Yv + P1(2), "0.000") & _
                          "D" & Format$(DNo2, "0"))

            swf.WriteLine("G03" & "X" & Format$(Xv + P3(1), "0.000") & "Y" & Format$(Yv + P3(2), "0.000") & _
                          "I" & Format$(p8(1) - P1(1), "0.000") & "J" & Format$(p8(2) - P1(2), "0.000"))

            ' Each pass goes round the left arc P3→P4 about p9, straight to p5, round the right
            ' arc p5→p6 about p10, and straight back to P3: one closed counterclockwise loop
            ' ending where it began. KaisuA of 0 or less skips the loop. Afterwards the left arc
            ' is repeated and the tool leaves by the arc to p7, then returns to p9 with G40.
            For i = 1 To KaisuA
                '左上に直線で加工
                swf.WriteLine("G03" & "X" & Format$(Xv + P4(1), "0.000") & "Y" & Format$(Yv + P4(2), "0.000") & _
                              "I" & Format$(p9(1) - P3(1), "0.000") & "J" & Format$(p9(2) - P3(2), "0.000"))
                '右上に直線で加工
                swf.WriteLine("G01X" & Format$(Xv + p5(1), "0.000") & "Y" & Format$(Yv + p5(2), "0.000"))
                swf.WriteLine("G03" & "X" & Format$(Xv + p6(1), "0.000") & "Y" & Format$(Yv + p6(2), "0.000") & _
                              "I" & Format$(p10(1) - p5(1), "0.000") & "J" & Format$(p10(2) - p5(2), "0.000"))
                '左上に直線で加工
                swf.WriteLine("G01X" & Format$(Xv + P3(1), "0.000") & "Y" & Format$(Yv + P3(2), "0.000"))
            Next

            '左上のコーナーにアプローチする。
            swf.WriteLine("G03" & "X" & Format$(Xv + P4(1), "0.000") & "Y" & Format$(Yv + P4(2), "0.000") & _
                          "I" & Format$(p9(1) - P3(1), "0.000") & "J" & Format$(p9(2) - P3(2), "0.000"))
            '右上のコーナーにアプローチする(左回りを想定)。
            swf.WriteLine("G03" & "X" & Format$(Xv + p7(1), "0.000") & "Y" & Format$(Yv + p7(2), "0.000") & _
                          "I" & Format$(p11(1) - P4(1), "0.000") & "J" & Format$(p11(2) - P4(2), "0.000"))

            'サブルーチンの終了
            swf.WriteLine("G01G40X" & Format$(Xv + p9(1), "0.000") & "Y" & Format$(Yv + p9(2), "0.000"))

            ' Tools called with Zflag 1 or 2 stay at depth so a following call can continue
            ' without lifting.
            If Zflag = 0 Or Zflag = 3 Then
                swf.WriteLine("G00Z" & Format$(RapidZ, "0.000"))
            End If

        Catch ex As Exception
            ' An exception only shows its message, and lines already written to swf stay in the
            ' stream.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same slot path to swc as a single loop at height Zv, with no roughing or
    ''' finishing depth. It uses Feed and DNo rather than Feed2 and DNo2, and it always writes both
    ''' the approach and the retract.
    ''' </summary>
    Private Sub NagaCheck2(ByVal TateA As Double, _
                           ByVal YokoA As Double, _
                           ByVal CornerA As Double)

        Const Root2 As Double = 1.41421356
        Dim axis(6) As Integer
        Dim muki(6) As Double
        Dim tate As Double
        Dim yoko As Double
        Dim B As Double

        Dim P1(3) As Double
        Dim P2(3) As Double
        Dim P3(3) As Double
        Dim P4(3) As Double
        Dim p5(3) As Double
        Dim p6(3) As Double
        Dim p7(3) As Double
        Dim p8(3) As Double
        Dim p9(3) As Double
        Dim p10(3) As Double
        Dim p11(3) As Double
        Dim p12(3) As Double
        Dim p13(3) As Double
        Dim p14(3) As Double
        Dim p15(3) As Double

        Try
            ' Same AprR rule as NagaSiage2, and it overwrites the same shared field.
            AprR = CornerA - MinusRr
            If AprR < CutR Then AprR = CutR
            axis(1) = 1 : axis(2) = 0 : muki(1) = Angle
            Call rot3dp(axis, muki)
            bxy(1) = 0.0 : bxy(2) = 0.0 : bxy(3) = 0.0

            tate = TateA / 2.0
            yoko = YokoA / 2.0
            B = AprR / Root2
            P1(1) = CornerA - yoko + B : P1(2) = tate - AprR + B
            Call gorot(P1)
            P2(1) = 0.0 : P2(2) = tate
            Call gorot(P2)
            P3(1) = CornerA - yoko : P3(2) = tate
            Call gorot(P3)
            P4(1) = CornerA - yoko : P4(2) = (0.0 - tate)
            Call gorot(P4)
            p5(1) = yoko - CornerA : p5(2) = (0.0 - tate)
            Call gorot(p5)
            p6(1) = yoko - CornerA : p6(2) = tate
            Call gorot(p6)

            p7(1) = CornerA - yoko + B : p7(2) = (AprR - tate - B)
            Call gorot(p7)
            p8(1) = CornerA - yoko : p8(2) = tate - AprR
            Call gorot(p8)
            p9(1) = CornerA - yoko : p9(2) = 0.0
            Call gorot(p9)
            p10(1) = yoko - CornerA : p10(2) = 0.0
            Call gorot(p10)
            p11(1) = CornerA - yoko : p11(2) = 0.0 - tate + AprR
            Call gorot(p11)

            ' The approach matches NagaSiage2, but it always runs and descends only to Zv.
            swc.WriteLine("G00X" & Format$(Xv, "0.000") & "Y" & Format$(Yv, "0.000"))
            If ZFchange > 0 Then
                B = Zv + ZFchange
            Else
                B = Zv
            End If
            If G01Mode = 1 Then
                swc.WriteLine("G01Z" & Format$(B, "0.000") & "F" & Format$(ZFeed, "0"))
                ' Feed is used here, where NagaSiage2 uses Feed2.
                swc.WriteLine("F" & Format$(Feed, "0"))
            Else
                swc.WriteLine("G00Z" & Format$(B, "0.000"))
            End If
            swc.WriteLine("G01Z" & Format$(Zv, "0.000"))

            ' M01 (optional stop) and then M03 (spindle on, clockwise) are written after the tool
            ' reaches Zv and before any XY cutting move.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01X" & Format$(Xv + p9(1), "0.000") & "Y" & Format$(Yv + p9(2), "0.000"))

            '左上に直線で加工
            swc.WriteLine("G01G41X" & Format$(Xv + P1(1), "0.000") & "Y" & Format$(Yv + P1(2), "0.000") & _
                          "D" & Format$(DNo, "0"))

            ' From here the moves are those of NagaSiage2 with one loop: entry arc, left arc,
            ' side, right arc, side, the left arc again, then the exit arc and G40 back to p9.
            swc.WriteLine("G03" & "X" & Format$(Xv + P3(1), "0.000") & "Y" & Format$(Yv + P3(2), "0.000") & _
                                    "I" & Format$(p8(1) - P1(1), "0.000") & "J" & Format$(p8(2) - P1(2), "0.000"))
            '右上に直線で加工
            swc.WriteLine("G03" & "X" & Format$(Xv + P4(1), "0.000") & "Y" & Format$(Yv + P4(2), "0.000") & _
                                    "I" & Format$(p9(1) - P3(1), "0.000") & "J" & Format$(p9(2) - P3(2), "0.000"))
            '右下に直線で加工
            swc.WriteLine("G01X" & Format$(Xv + p5(1), "0.000") & "Y" & Format$(Yv + p5(2), "0.000"))
            swc.WriteLine("G03" & "X" & Format$(Xv + p6(1), "0.000") & "Y" & Format$(Yv + p6(2), "0.000") & _
                                    "I" & Format$(p10(1) - p5(1), "0.000") & "J" & Format$(p10(2) - p5(2), "0.000"))
            '左下に直線で加工
            swc.WriteLine("G01X" & Format$(Xv + P3(1), "0.000") & "Y" & Format$(Yv + P3(2), "0.000"))
            '左上のコーナーにアプローチする。
            swc.WriteLine("G03" & "X" & Format$(Xv + P4(1), "0.000") & "Y" & Format$(Yv + P4(2), "0.000") & _
                                    "I" & Format$(p9(1) - P3(1), "0.000") & "J" & Format$(p9(2) - P3(2), "0.000"))
            '左下のコーナーにアプローチする(左回りを想定)。
            swc.WriteLine("G03" & "X" & Format$(Xv + p7(1), "0.000") & "Y" & Format$(Yv + p7(2), "0.000") & _
                                    "I" & Format$(p11(1) - P4(1), "0.000") & "J" & Format$(p11(2) - P4(2), "0.000"))
            'サブルーチンの終了
            swc.WriteLine("G01G40X" & Format$(Xv + p9(1), "0.000") & "Y" & Format$(Yv + p9(2), "0.000"))
            ' Unlike NagaSiage2, the retract here does not depend on a flag.
            swc.WriteLine("G00Z" & Format$(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Seeding SelectedPath opens the dialog at the current folder. Cancel leaves txtDir unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        'ダイアログボックスを表示する
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'txtDirに選択されたフォルダを表示する
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so settings are saved on this path too.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub FormKey_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '設定をKeymizo.iniに、DataGridViewの内容をKeymizoData.iniに、テキストファイルとして書き出す
        Dim i As Integer

        Try
            ' The line order here must match the read order in FormKey_Load exactly. The file
            ' has 18 text values, six mode flags, then the folder and three file names.
            Dim sw3 As New StreamWriter(Curdr & "\Keymizo.ini")
            sw3.WriteLine(txtDia.Text)
            sw3.WriteLine(txtD.Text)
            sw3.WriteLine(txtPitch.Text)
            sw3.WriteLine(txtFeed.Text)
            sw3.WriteLine(txtSpeed.Text)
            sw3.WriteLine(txtDia2.Text)
            sw3.WriteLine(txtD2.Text)
            sw3.WriteLine(txtKaisu.Text)
            sw3.WriteLine(txtFeed2.Text)
            sw3.WriteLine(txtSpeed2.Text)
            sw3.WriteLine(txtZrapid.Text)
            sw3.WriteLine(txtZFeed.Text)
            sw3.WriteLine(txtRr.Text)
            sw3.WriteLine(txtZFchange.Text)
            sw3.WriteLine(txtRH.Text)
            sw3.WriteLine(txtFH.Text)
            sw3.WriteLine(txtYoko.Text)
            sw3.WriteLine(txtTate.Text)

            ' Each radio group is stored as one line. Two-choice groups use 1 for the first button
            ' and 0 otherwise.
            If RdoBtnYes.Checked = True Then
                sw3.WriteLine("1")
            Else
                sw3.WriteLine("0")
            End If

            ' Units are stored as 1, 2 or 3. FormKey_Load selects rbnUnit100 for any value other
            ' than 1 or 2.
            If rbnUnit1.Checked = True Then
                sw3.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                sw3.WriteLine("2")
            Else
                sw3.WriteLine("3")
            End If

            If rbnG01.Checked = True Then
                sw3.WriteLine("1")
            Else
                sw3.WriteLine("0")
            End If

            If rbnNC.Checked = True Then
                sw3.WriteLine("1")
            Else
                sw3.WriteLine("0")
            End If

            If rbnHerical.Checked = True Then
                sw3.WriteLine("1")
            Else
                sw3.WriteLine("0")
            End If

            If rbnLeft.Checked = True Then
                sw3.WriteLine("1")
            Else
                sw3.WriteLine("0")
            End If

            ' The folder and the three file names come last, after the six flags, matching
            ' FormKey_Load.
            sw3.WriteLine(txtDir.Text)
            sw3.WriteLine(txtFile.Text)
            sw3.WriteLine(txtFile2.Text)
            sw3.WriteLine(txtFile3.Text)

            sw3.Close()

            ' One line per grid row, with four values separated by single spaces, which is the
            ' form FormKey_Load splits.
            Using sw As New StreamWriter(Curdr & "\KeymizoData.ini")
            ' The loop passes through the shared Num2, Xv, Yv, Zv and Av, so their earlier values
            ' are replaced when the form closes.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                ' An all-zero row ends the save, and every row below it is dropped. Example: rows
                ' (1,2,0,0), (0,0,0,0) and (5,5,5,5) save only the first row.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next

            sw.Close()
            End Using
        Catch ex As Exception
            ' Failing to write only shows a message; e.Cancel is not set, so the form still
            ' closes.
            If English = True Then
                MsgBox(Curdr & "Keymizo.ini or KeymizoData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Keymizo.ini または、KeymizoData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Restores settings and grid rows from the program's startup folder and then applies English
    ''' labels if selected. Everything runs in one Try, so an error in the first file also skips the
    ''' grid load and the relabelling.
    ''' </summary>
    Private Sub FormKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim row As String
        Dim stArray() As String

        ' Curdr must be set before either file path is built, and FormKey_FormClosing writes to
        ' the same folder.
        Curdr = Application.StartupPath()
        Try
            If File.Exists(Curdr & "\Keymizo.ini") Then
                '設定ファイルの内容を各コントロールにロードする
                Using sr3 As New StreamReader(Curdr & "\Keymizo.ini")

                txtDia.Text = sr3.ReadLine()
                txtD.Text = sr3.ReadLine()
                txtPitch.Text = sr3.ReadLine()
                txtFeed.Text = sr3.ReadLine()
                txtSpeed.Text = sr3.ReadLine()
                txtDia2.Text = sr3.ReadLine()
                txtD2.Text = sr3.ReadLine()
                txtKaisu.Text = sr3.ReadLine()
                txtFeed2.Text = sr3.ReadLine()
                txtSpeed2.Text = sr3.ReadLine()
                txtZrapid.Text = sr3.ReadLine()
                txtZFeed.Text = sr3.ReadLine()
                txtRr.Text = sr3.ReadLine()
                txtZFchange.Text = sr3.ReadLine()
                txtRH.Text = sr3.ReadLine()
                txtFH.Text = sr3.ReadLine()
                txtYoko.Text = sr3.ReadLine()
                txtTate.Text = sr3.ReadLine()

                ' These six lines convert into the shared flags. G01Mode read here is the value
                ' that NagaSiage2 and NagaCheck2 test.
                G92 = sr3.ReadLine()
                DataUnit = sr3.ReadLine()
                G01Mode = sr3.ReadLine()
                NCflag = sr3.ReadLine()
                Herical = sr3.ReadLine()
                SLeft = sr3.ReadLine()

                ' Only the value 1 selects the first button of each pair; any other value selects
                ' the second.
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

                ' An absent line yields Nothing, so a short file leaves these boxes empty rather
                ' than failing.
                txtDir.Text = sr3.ReadLine()
                txtFile.Text = sr3.ReadLine()
                txtFile2.Text = sr3.ReadLine()
                txtFile3.Text = sr3.ReadLine()
                sr3.Close()
                End Using
            End If

            If File.Exists(Curdr & "\KeymizoData.ini") Then
                '  DataGridViewにテキストファイルの内容をロードする
                Using sr As New StreamReader(Curdr & "\KeymizoData.ini")
                i = 0
                Do
                    row = sr.ReadLine
                    If row Is Nothing Then
                        Exit Do
                    End If
                    ' Each line needs at least four space-separated numbers. A shorter or
                    ' non-numeric line throws after Rows.Add, so that partly filled row stays in
                    ' the grid and later lines are not read.
                    stArray = row.Split(New Char() {" "c})

                    ' i counts the lines read and addresses the row Add just created, so this
                    ' assumes the grid holds no data rows beforehand.
                    DataGridView1.Rows.Add()
                    DataGridView1(0, i).Value = CDbl(stArray(0))
                    DataGridView1(1, i).Value = CDbl(stArray(1))
                    DataGridView1(2, i).Value = CDbl(stArray(2))
                    DataGridView1(3, i).Value = CDbl(stArray(3))
                    i = i + 1

                Loop

                'テキストファイルを閉じる
                sr.Close()
                End Using
            End If

            ' When English is off, the labels keep their designer text.
            If English = True Then
                Me.Text = "KEYWAY (OFFSET G41)"
                Label1.Text = "KEYWAY"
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

                ' Only column 3's header is changed.
                DataGridView1.Columns(3).HeaderText = "Angle"

            End If
        Catch ex As Exception
            ' The message names both files because one Try covers both.
            If English = True Then
                MsgBox(Curdr & "\Keymizo.ini or \KeymizoData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Keymizo.iniまたは、\KeymizoData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Previews the roughing file. analysis(0) must return True and FilePath must exist before
    ''' anything is drawn.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim FormGraphCircle1 As New FormGraphCircle

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not File.Exists(FilePath) Then
            If English = True Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' ZukeiPlot and then ncplotC run with the roughing cutter value CutR. A return of 1 from
        ' ncplotC means an error, and the dialog is not shown.
        ZukeiPlot(CutR, 1)
        If ncplotC(FilePath, CutR) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' The form is shown modally and disposed once the user closes it.
        FormGraphCircle1.ShowDialog()
        FormGraphCircle1.Dispose()
    End Sub

    ''' <summary>
    ''' The same steps as BtnDisp_Click, but for FilePath2 with CutR2 and mode 2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim FormGraphCircle1 As New FormGraphCircle

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not File.Exists(FilePath2) Then
            If English = True Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ZukeiPlot(CutR2, 2)

        If ncplotC(FilePath2, CutR2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        FormGraphCircle1.ShowDialog()
        FormGraphCircle1.Dispose()

    End Sub

    ''' <summary>
    ''' Plots FilePath3 using the roughing value CutR and mode 1, the same settings as
    ''' BtnDisp_Click.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim FormGraphCircle1 As New FormGraphCircle

        If Not analysis(0) Then
            Exit Sub
        End If

        If Not File.Exists(FilePath3) Then
            If English = True Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ZukeiPlot(CutR, 1)
        If ncplotC(FilePath3, CutR) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        FormGraphCircle1.ShowDialog()
        FormGraphCircle1.Dispose()
    End Sub


End Class
