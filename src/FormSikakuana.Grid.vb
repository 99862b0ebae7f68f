' Manages a grid of cutting rows, each holding X, Y, Z and angle in columns 0 to 3, and turns
' those rows into drawing records. Rows come from a text file parsed line by line through GetData,
' from manual edits and inserted rows, or from a bulk overwrite of Z or angle. The bulk-set
' handler also counts the leading rows that are not all zero into the shared Num. ZukeiPlot walks
' exactly that many rows, so Num must be set before plotting. For each row, ZukeiPlot writes a
' rounded-rectangle outline at two depths into File9 under Curdr and sends corner section points
' to Area1.
Partial Public Class FormSikakuana
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' A flag of 1 puts the lower outline at Z minus RoughH; any other value uses FinishH. For
   ''' example, Z = 10 and RoughH = 2 draw it at 8. File9 is recreated on every call, and the
   ''' Finally closes it even if reading a grid cell or calling Area1 throws.
   ''' </summary>
   Private Sub ZukeiPlot(ByVal flag As Integer)
      Dim i As Integer = 0
      Dim ZukeiH As Double = 0

      Ssw = New System.IO.StreamWriter(Curdr & "\File9")
      Try
      ' Area1 is cleared once per call, not once per row, so it ends up holding eight points for
      ' every plotted row, four at each depth.
      Area1.clear()

      For i = 0 To Num - 1
         Xv = DataGridView1(0, i).Value
         Yv = DataGridView1(1, i).Value
         Zv = DataGridView1(2, i).Value
         Av = DataGridView1(3, i).Value

         ' The row's angle goes into the shared Angle field before Kakudo is called, because
         ' Kakudo's arguments are only Tate, Yoko, CornerR and two zeros.
         Angle = Av

         If flag = 1 Then ZukeiH = Zv - RoughH Else ZukeiH = Zv - FinishH

         ' Each row opens with a 1014 record that carries the centre X Y Z, the cutter radius CutR
         ' and the constant 1.0.
         Ssw.WriteLine("1014")
         Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " 1.0")

         '4本の穴（１～直線／２～曲面／４～切断開始穴）
         '２種類の深さの穴を座標値を計算の上描く
         Call Kakudo(Tate, Yoko, CornerR, 0, 0)

         '****************************************************************************
         '四つ角の断面座標    1.0.1
         Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, Zv)
         ' Each section point moves a corner offset by CutR in both X and Y, taking X from one
         ' vertex array and Y from a neighbouring one, with the signs changing per quadrant.
         Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, Zv)
         Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, Zv)
         Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, Zv)
         '****************************************************************************
         '右上底面（１np.angleの線）
         Ssw.WriteLine("1011")
         ' A 1011 record is one segment written as start X Y Z followed by end X Y Z. The four
         ' segments join xy10 to xy3, xy4 to xy5, xy6 to xy7 and xy8 to xy9, each shifted by the
         ' row centre.
         Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
         '右下底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv)
         '左下底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)
         '左上底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv)
         '*****************************************************************************************
         Ssw.WriteLine("-9988")
         '４隅のrコーナー[1つ目(図１)]を描く
         Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " 3" & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)
         '４隅のrコーナー[2つ目(図２)]を描く
         Ssw.WriteLine("-9988")
         ' After each -9988 marker comes an arc line: a centre from a cnt array, the radius
         ' CornerR, the constant 3, then a start and an end point. These arcs bridge the gaps
         ' between the straight segments, for example xy3 to xy4 around cnt2.
         Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " 3" & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
         '４隅のrコーナー[3つ目(図３)]を描く
         Ssw.WriteLine("-9988")
         Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " 3" & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv)
         '４隅のrコーナー[4つ目(図4)]を描く
         Ssw.WriteLine("-9988")
         Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " 3" & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

         '****************************************************************************
         '四つ角の断面座標    1.0.1
         Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, ZukeiH)
         ' The same points and records are repeated at ZukeiH, which gives each row one outline at
         ' Z and a second at the chosen lower depth.
         Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, ZukeiH)
         Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, ZukeiH)
         Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, ZukeiH)
         '****************************************************************************
         '右上底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZukeiH & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZukeiH)
         '右下底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & ZukeiH & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & ZukeiH)
         '左下底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZukeiH & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZukeiH)
         '左上底面（１np.angleの線）
         Ssw.WriteLine("1011")
         Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & ZukeiH & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & ZukeiH)
         '*****************************************************************************************
         Ssw.WriteLine("-9988")
         '４隅のrコーナー[1つ目(図１)]を描く
         Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " 3" & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & ZukeiH & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & ZukeiH)
         '４隅のrコーナー[2つ目(図２)]を描く
         Ssw.WriteLine("-9988")
         Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " 3" & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & ZukeiH & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & ZukeiH)
         '４隅のrコーナー[3つ目(図３)]を描く
         Ssw.WriteLine("-9988")
         Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " 3" & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & ZukeiH & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & ZukeiH)
         '４隅のrコーナー[4つ目(図4)]を描く
         Ssw.WriteLine("-9988")
         Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " 3" & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & ZukeiH & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & ZukeiH)

      Next

      ' The -9999 terminator is written once, after all rows. When Num is 0, the file contains
      ' only this marker.
      Ssw.WriteLine("-9999")
      Finally
         Ssw.Close()
      End Try
   End Sub
   ''' <summary>
   ''' Overwrites column 2 with the Z box and column 3 with the angle box, but only on the counted
   ''' rows. A blank box leaves its column as it is.
   ''' </summary>
   Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
      Dim i As Integer = 0
      Dim InputZ As Double = 0
      Dim InputA As Double = 0

      ' Only the case where both boxes are empty is rejected; filling either one is enough to
      ' continue.
      If TextZ.Text = "" And TextA.Text = "" Then
         If English = True Then
            MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
         Else
            MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            Exit Sub
         End If
      End If

      If Not NumbersOnly(TextZ, TextA) Then Exit Sub
      ' The text is converted to Double implicitly once it is known to be numeric.
      If TextZ.Text <> "" Then InputZ = TextZ.Text
      If TextA.Text <> "" Then InputA = TextA.Text

      ' Num counts rows from the top, stopping before the first row whose four values are all
      ' zero. For example, rows (5,5,1,0), (0,0,0,0), (7,7,1,0) give Num = 1, so rows below a zero
      ' row are neither updated here nor plotted by ZukeiPlot.
      Num = 0
      Num2 = DataGridView1.RowCount
      For i = 0 To Num2 - 1
         Xv = DataGridView1(0, i).Value
         Yv = DataGridView1(1, i).Value
         Zv = DataGridView1(2, i).Value
         Av = DataGridView1(3, i).Value

         If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
            Exit For
         Else
            Num = Num + 1
         End If
      Next
      If Num = 0 Then
         If English = True Then
            MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Exit Sub
         Else
            MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            Exit Sub
         End If
      Else
         If English = True Then
            MsgBox("Data is " & Num & " Lines.")
         Else
            MsgBox("データは " & Num & " 行です。")
         End If
      End If

      For i = 0 To Num - 1
         If TextZ.Text <> "" Then DataGridView1(2, i).Value = InputZ
         If TextA.Text <> "" Then DataGridView1(3, i).Value = InputA
      Next


   End Sub

   ''' <summary>
   ''' The radio-button states are copied into DataUnit and NCflag before the dialog opens, so the
   ''' buttons must be set before reading.
   ''' </summary>
   Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
      Dim TextFileName As String
      Dim StrNCLine As String
      Dim Kosu As Integer
      Dim Kosu0 As Integer
      Dim xy(4) As Double
      Dim Unit As Double

      Try

         If rbnUnit1.Checked = True Then
            DataUnit = 1
         ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
         Else
            DataUnit = 3
         End If

         If rbnNC.Checked = True Then
            NCflag = 1
         Else
            NCflag = 0
         End If

         If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
         TextFileName = OpenFileDialog1.FileName

         ' DataUnit 2 scales values by 0.001 and DataUnit 3 by 0.01, so a file value of 1500
         ' becomes 1.5 or 15. Unit 1 leaves values unchanged.
         If DataUnit = 2 Then
            Unit = 0.001
         ElseIf DataUnit = 3 Then
            Unit = 0.01
         Else
            Unit = 1
         End If

         Ssr = New System.IO.StreamReader(TextFileName)
         ' Kosu is the next row index written, and Kosu - Kosu0 is the count shown at the end. A
         ' grid holding one row starts it at 0.
         Kosu = DataGridView1.RowCount - 1
         Kosu0 = Kosu
         Do

            StrNCLine = Ssr.ReadLine()
            If StrNCLine Is Nothing Then
               Exit Do
            End If
            ' GetData is asked for four values, placed in xy(1) to xy(4). Lines it rejects are
            ' skipped. Lines that parse to all zeros are also skipped, since such a row would stop
            ' the count in btnInputZ_Click.
            If GetData(Unit, NCflag, StrNCLine, 4, xy) = True Then
               If xy(1) = 0 And xy(2) = 0 And xy(3) = 0 And xy(4) = 0 Then
               Else
                  ' The row is added first so that index Kosu exists when its four cells are
                  ' written.
                  DataGridView1.Rows.Add()
                  DataGridView1(0, Kosu).Value = xy(1)
                  DataGridView1(1, Kosu).Value = xy(2)
                  DataGridView1(2, Kosu).Value = xy(3)
                  DataGridView1(3, Kosu).Value = xy(4)
                  Kosu = Kosu + 1
               End If
            End If
         Loop Until StrNCLine Is Nothing
         Ssr.Close()

         If English = True Then
            MsgBox((Kosu - Kosu0) & " lines are read.")
         Else
            MsgBox((Kosu - Kosu0) & " 件読み込みました。")
         End If

      Catch ex As Exception
         MsgBox(ex.Message)
         ' The reader is closed here as well, because an exception inside the loop jumps past the
         ' Close above.
         If Ssr IsNot Nothing Then Ssr.Close()
      End Try

   End Sub

   Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
      DataGridView1.Rows.Clear()
   End Sub

   Private Sub txtDia_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
      LblDia2.Text = txtDia.Text
   End Sub

   ''' <summary>
   ''' The cell's original colours are saved into shared fields before it is tinted, and CellEndEdit
   ''' restores them. Only one saved pair exists, so this relies on a single cell being edited at a
   ''' time.
   ''' </summary>
   Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
      Dim x As Integer = DataGridView1.CurrentCellAddress.X
      Dim y As Integer = DataGridView1.CurrentCellAddress.Y

      OrgColorB = DataGridView1(x, y).Style.BackColor
      OrgColorF = DataGridView1(x, y).Style.ForeColor
      DataGridView1(x, y).Style.BackColor = Color.Aqua
      DataGridView1(x, y).Style.ForeColor = Color.DarkBlue

   End Sub

   Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
      Dim x As Integer = DataGridView1.CurrentCellAddress.X
      Dim y As Integer = DataGridView1.CurrentCellAddress.Y

      DataGridView1(x, y).Style.BackColor = OrgColorB
      DataGridView1(x, y).Style.ForeColor = OrgColorF

   End Sub

   ''' <summary>
   ''' The new row is inserted at the current cell's index, which pushes the current row down, and
   ''' "0" is passed as its first cell value.
   ''' </summary>
   Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
      Dim ins As Integer, dat0 As Object
      ins = DataGridView1.CurrentCell.RowIndex
      dat0 = "0"

      DataGridView1.Rows.Insert(ins, dat0)
   End Sub

   Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
      If txtDir.Text = "" Or txtFile3.Text = "" Then
         If English = True Then MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!") Else MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
         Exit Sub
      End If
      ' Chr(34) wraps the path in quotes so that the editor receives it as a single argument even
      ' if it contains spaces.
      FilePath3 = txtDir.Text & "\" & txtFile3.Text
      Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", 1)    '0:非表示,1:通常表示,2:通常・最小化
   End Sub

End Class
