' Generates G-code for milling an oblong contour made of two straight sides joined by two
' semicircular ends, centred on Xv/Yv, and writes it to three streams: multi-depth roughing (swr),
' finishing laps (swf) and a single check pass (swc). Each method builds the same ten points in an
' unrotated frame, passes each one to gorot after rot3dp has been set up with Angle, and then
' emits moves relative to Xv/Yv. Every contour is entered on a 45-degree arc under G41 and left on
' a matching arc before G40 returns to the centre. The shared fields AprR and bxy are overwritten
' on every call.
Partial Public Class FormNagaAna
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Writes the roughing passes to swr, stepping down by Pitch until RoughH is reached; Herical
	''' picks a ramped entry versus a plunge at the centre for each pass, and Agaru=1 lifts to Zv
	''' before the exit arc.
	''' </summary>
	Private Sub NagaAra1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal Agaru As Integer)
		Const ROOT2 As Double = 1.41421356
		Dim HAprR As Double
		Dim RotAxis(6) As Integer
		Dim D(6) As Double
		Dim XT, YK, ZNOW As Double
		Dim Rt0(3) As Double
		Dim Rt1(3) As Double
		Dim Rt2(3) As Double
		Dim Rt3(3) As Double
		Dim Rt4(3) As Double
		Dim Rt5(3) As Double
		Dim Rt6(3) As Double
		Dim Rt7(3) As Double
		Dim Rt8(3) As Double
		Dim Rt9(3) As Double
		
		Try
			' The approach arc radius is CornerA less MinusRr, but never less than CutR.
			AprR = CornerA - MinusRr
			If AprR < CutR Then
				AprR = CutR
			End If
			
			RotAxis(1) = 1
			RotAxis(2) = 0
			D(1) = Angle
			
			' Every Rt point is built with its X in element 1 and its Y in element 2, and gorot is
			' applied before use, so all points share one frame. I/J are therefore taken as
			' differences of transformed points.
			rot3dp(RotAxis, D)
			
			bxy(1) = 0
			bxy(2) = 0
			bxy(3) = 0
			
			XT = TateA / 2
			YK = YokoA / 2
			
			' Rt0 lies at 45 degrees on a circle of radius AprR around Rt7: for AprR=4,
			' HAprR≈2.828, so Rt0 is (2.828, XT-1.172) and Rt7 is (0, XT-4). Both are about 4 from
			' the centre.
			HAprR = AprR / ROOT2
			
			Rt0(1) = HAprR
			Rt0(2) = XT - AprR + HAprR
			
			gorot(Rt0)
			
			Rt1(1) = 0
			Rt1(2) = XT
			
			gorot(Rt1)
			
			' Rt2/Rt3 and Rt5/Rt4 are the ends of the two semicircles, centred on Rt8 and Rt9,
			' each with radius XT (half of TateA).
			Rt2(1) = CornerA - YK
			Rt2(2) = XT
			
			gorot(Rt2)
			
			Rt3(1) = CornerA - YK
			Rt3(2) = - XT
			
			gorot(Rt3)
			
			Rt4(1) = YK - CornerA
			Rt4(2) = - XT
			
			gorot(Rt4)
			
			Rt5(1) = YK - CornerA
			Rt5(2) = XT
			
			gorot(Rt5)
			
			Rt6(1) = - HAprR
			Rt6(2) = XT - AprR + HAprR
			
			gorot(Rt6)
			
			Rt7(1) = 0
			Rt7(2) = XT - AprR
			
			gorot(Rt7)
			
			Rt8(1) = CornerA - YK
			Rt8(2) = 0
			
			gorot(Rt8)
			
			Rt9(1) = YK - CornerA
			Rt9(2) = 0
			
			gorot(Rt9)
			
			' The tool rapids to the centre and descends to Zv+ZFchange when ZFchange is positive,
			' then feeds the rest of the way to Zv. With G01Mode=1 the descent is fed at ZFeed and
			' Feed is restored for the cut.
			swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			If ZFchange > 0 Then
				ZNOW = Zv + ZFchange
			Else
				ZNOW = Zv
			End If
			If G01Mode = 1 Then
				swr.WriteLine("G01Z" & Format(ZNOW, "0.000") & "F" & Format(ZFeed, "0"))
				swr.WriteLine("F" & Format(Feed, "0"))
			Else
				swr.WriteLine("G00Z" & Format(ZNOW, "0.000"))
			End If
			If ZFchange > 0 Then
				swr.WriteLine("G01Z" & Format(Zv, "0.000"))
				
			End If
			' ZNOW is a depth below Zv. It starts at one Pitch, so if RoughH is less than Pitch no
			' pass is written.
			ZNOW = Pitch
			If Herical = 1 Then
				' Helical mode engages compensation once and stays engaged for every lap; each lap
				' ramps down to the new depth along the first straight side.
				swr.WriteLine("G01G41X" & Format(Xv + Rt0(1), "0.000") & "Y" & Format(Yv + Rt0(2), "0.000") & "D" & Format(DNo, "0"))
				swr.WriteLine("G03X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000") & "I" & Format(Rt7(1) - Rt0(1), "0.000") & "J" & Format(Rt7(2) - Rt0(2), "0.000"))
				
				While ZNOW <= RoughH
					swr.WriteLine("(--- Z " & Format(Zv - ZNOW, "0.000") & " ---)")
					swr.WriteLine("G01X" & Format(Xv + Rt2(1), "0.000") & "Y" & Format(Yv + Rt2(2), "0.000") & "Z" & Format(Zv - ZNOW, "0.000"))
					swr.WriteLine("G03X" & Format(Xv + Rt3(1), "0.000") & "Y" & Format(Yv + Rt3(2), "0.000") & "I" & Format(Rt8(1) - Rt2(1), "0.000") & "J" & Format(Rt8(2) - Rt2(2), "0.000"))
					swr.WriteLine("G01X" & Format(Xv + Rt4(1), "0.000") & "Y" & Format(Yv + Rt4(2), "0.000"))
					swr.WriteLine("G03X" & Format(Xv + Rt5(1), "0.000") & "Y" & Format(Yv + Rt5(2), "0.000") & "I" & Format(Rt9(1) - Rt4(1), "0.000") & "J" & Format(Rt9(2) - Rt4(2), "0.000"))
					swr.WriteLine("G01X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000"))
					' Steps are a full Pitch while more than a Pitch remains; otherwise the depth
					' is clamped to RoughH, and the step after an exact hit ends the loop. For
					' RoughH=5 and Pitch=2 the depths are 2, 4, 5.
					If (RoughH - ZNOW) > Pitch Then
						ZNOW = ZNOW + Pitch
					ElseIf RoughH = ZNOW Then
						ZNOW = ZNOW + Pitch
					Else
						ZNOW = RoughH
					End If
				End While
				' One more lap at the final depth with no Z change removes the slope left by the
				' last ramp.
				swr.WriteLine("G01X" & Format(Xv + Rt2(1), "0.000") & "Y" & Format(Yv + Rt2(2), "0.000"))
				swr.WriteLine("G03X" & Format(Xv + Rt3(1), "0.000") & "Y" & Format(Yv + Rt3(2), "0.000") & "I" & Format(Rt8(1) - Rt2(1), "0.000") & "J" & Format(Rt8(2) - Rt2(2), "0.000"))
				swr.WriteLine("G01X" & Format(Xv + Rt4(1), "0.000") & "Y" & Format(Yv + Rt4(2), "0.000"))
				swr.WriteLine("G03X" & Format(Xv + Rt5(1), "0.000") & "Y" & Format(Yv + Rt5(2), "0.000") & "I" & Format(Rt9(1) - Rt4(1), "0.000") & "J" & Format(Rt9(2) - Rt4(2), "0.000"))
				swr.WriteLine("G01X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000"))
				If Agaru = 1 Then
					swr.WriteLine("G01Z" & Format(Zv, "0.000"))
				End If
				swr.WriteLine("G03X" & Format(Xv + Rt6(1), "0.000") & "Y" & Format(Yv + Rt6(2), "0.000") & "I" & Format(Rt7(1) - Rt1(1), "0.000") & "J" & Format(Rt7(2) - Rt1(2), "0.000"))
				swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			Else
				' In plunge mode each depth is plunged at the centre, then G41 entry, a full lap,
				' the exit arc and G40 back to the centre.
				While ZNOW <= RoughH
					swr.WriteLine("G01Z" & Format(Zv - ZNOW, "0.000"))
					swr.WriteLine("G01G41X" & Format(Xv + Rt0(1), "0.000") & "Y" & Format(Yv + Rt0(2), "0.000") & "D" & Format(DNo, "0"))
					swr.WriteLine("G03X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000") & "I" & Format(Rt7(1) - Rt0(1), "0.000") & "J" & Format(Rt7(2) - Rt0(2), "0.000"))
					swr.WriteLine("G01X" & Format(Xv + Rt2(1), "0.000") & "Y" & Format(Yv + Rt2(2), "0.000"))
					swr.WriteLine("G03X" & Format(Xv + Rt3(1), "0.000") & "Y" & Format(Yv + Rt3(2), "0.000") & "I" & Format(Rt8(1) - Rt2(1), "0.000") & "J" & Format(Rt8(2) - Rt2(2), "0.000"))
					swr.WriteLine("G01X" & Format(Xv + Rt4(1), "0.000") & "Y" & Format(Yv + Rt4(2), "0.000"))
					swr.WriteLine("G03X" & Format(Xv + Rt5(1), "0.000") & "Y" & Format(Yv + Rt5(2), "0.000") & "I" & Format(Rt9(1) - Rt4(1), "0.000") & "J" & Format(Rt9(2) - Rt4(2), "0.000"))
					swr.WriteLine("G01X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000"))
					swr.WriteLine("G03X" & Format(Xv + Rt6(1), "0.000") & "Y" & Format(Yv + Rt6(2), "0.000") & "I" & Format(Rt7(1) - Rt1(1), "0.000") & "J" & Format(Rt7(2) - Rt1(2), "0.000"))
					swr.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
					
					If (RoughH - ZNOW) > Pitch Then
						ZNOW = ZNOW + Pitch
					ElseIf RoughH = ZNOW Then
						ZNOW = ZNOW + Pitch
					Else
						ZNOW = RoughH
					End If
				End While
			End If
			
			' Lines written before any exception stay in the stream; the error is only shown in a
			' message box.
			swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	
	''' <summary>
	''' Writes the finishing pass to swf using DNo2 and Feed2, repeating the contour KaisuA times at
	''' a single depth. Zflag controls the Z moves: 0 descends and retracts, 1 only descends, 2 does
	''' neither, and 3 only retracts.
	''' </summary>
	Private Sub NagaSiage1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal KaisuA As Integer, ByVal Zflag As Integer)
		Const ROOT2 As Double = 1.41421356
		Dim KAISU As Integer
		Dim HAprR As Double
		Dim RotAxis(6) As Integer
		Dim D(6) As Double
		Dim XT, YK, ZNOW As Double
		Dim ZFIN, ZROU As Double
		Dim Rt0(3) As Double
		Dim Rt1(3) As Double
		Dim Rt2(3) As Double
		Dim Rt3(3) As Double
		Dim Rt4(3) As Double
		Dim Rt5(3) As Double
		Dim Rt6(3) As Double
		Dim Rt7(3) As Double
		Dim Rt8(3) As Double
		Dim Rt9(3) As Double
		
		
		Try
			AprR = CornerA - MinusRr
			If AprR < CutR Then
				AprR = CutR
			End If
			
			RotAxis(1) = 1
			RotAxis(2) = 0
			D(1) = Angle
			
			rot3dp(RotAxis, D)
			
			bxy(1) = 0
			bxy(2) = 0
			bxy(3) = 0
			
			XT = TateA / 2
			YK = YokoA / 2
			
			HAprR = AprR / ROOT2
			
			Rt0(1) = HAprR
			Rt0(2) = XT - AprR + HAprR
			
			gorot(Rt0)
			
			Rt1(1) = 0
			Rt1(2) = XT
			
			gorot(Rt1)
			
			Rt2(1) = CornerA - YK
			Rt2(2) = XT
			
			gorot(Rt2)
			
			Rt3(1) = CornerA - YK
			Rt3(2) = - XT
			
			gorot(Rt3)
			
			Rt4(1) = YK - CornerA
			Rt4(2) = - XT
			
			gorot(Rt4)
			
			Rt5(1) = YK - CornerA
			Rt5(2) = XT
			
			gorot(Rt5)
			
			Rt6(1) = - HAprR
			Rt6(2) = XT - AprR + HAprR
			
			gorot(Rt6)
			
			Rt7(1) = 0
			Rt7(2) = XT - AprR
			
			gorot(Rt7)
			
			Rt8(1) = CornerA - YK
			Rt8(2) = 0
			
			gorot(Rt8)
			
			Rt9(1) = YK - CornerA
			Rt9(2) = 0
			
			gorot(Rt9)
			
			' With Zflag below 2 the tool feeds down to the shallower of the roughing and
			' finishing depths. For Zv=0, RoughH=5 and FinishH=6 it stops at -5, and the approach
			' move ramps to -6. With Zflag of 2 or more only an XY move to the centre is written,
			' so Z is left where it already is.
			ZFIN = Zv - FinishH
			ZROU = Zv - RoughH
			If Zflag < 2 Then
				swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
				If ZFchange > 0 Then
					ZNOW = Zv + ZFchange
				Else
					ZNOW = Zv
				End If
				If G01Mode = 1 Then
					swf.WriteLine("G01Z" & Format(ZNOW, "0.000") & "F" & Format(ZFeed, "0"))
					swf.WriteLine("F" & Format(Feed2, "0"))
				Else
					swf.WriteLine("G00Z" & Format(ZNOW, "0.000"))
				End If
				If ZROU > ZFIN Then
					swf.WriteLine("G01Z" & Format(ZROU, "0.000"))
				Else
					swf.WriteLine("G01Z" & Format(ZFIN, "0.000"))
				End If
			Else
				swf.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			End If
			Rem アプローチ
			If Zflag < 2 And ZROU > ZFIN Then
				' The ramp to ZFIN is added only when the descent stopped at the roughing depth.
				swf.WriteLine("G01G41X" & Format(Xv + Rt0(1), "0.000") & "Y" & Format(Yv + Rt0(2), "0.000") & "Z" & Format(ZFIN, "0.000") & "D" & Format(DNo2, "0"))
			Else
				swf.WriteLine("G01G41X" & Format(Xv + Rt0(1), "0.000") & "Y" & Format(Yv + Rt0(2), "0.000") & "D" & Format(DNo2, "0"))
			End If
			swf.WriteLine("G03X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000") & "I" & Format(Rt7(1) - Rt0(1), "0.000") & "J" & Format(Rt7(2) - Rt0(2), "0.000"))
			
			' A KaisuA below 1 writes no laps, so the exit arc follows the approach arc directly.
			For KAISU = 1 To KaisuA
				swf.WriteLine("G01X" & Format(Xv + Rt2(1), "0.000") & "Y" & Format(Yv + Rt2(2), "0.000"))
				swf.WriteLine("G03X" & Format(Xv + Rt3(1), "0.000") & "Y" & Format(Yv + Rt3(2), "0.000") & "I" & Format(Rt8(1) - Rt2(1), "0.000") & "J" & Format(Rt8(2) - Rt2(2), "0.000"))
				
				swf.WriteLine("G01X" & Format(Xv + Rt4(1), "0.000") & "Y" & Format(Yv + Rt4(2), "0.000"))
				swf.WriteLine("G03X" & Format(Xv + Rt5(1), "0.000") & "Y" & Format(Yv + Rt5(2), "0.000") & "I" & Format(Rt9(1) - Rt4(1), "0.000") & "J" & Format(Rt9(2) - Rt4(2), "0.000"))
				swf.WriteLine("G01X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000"))
			Next
			
			swf.WriteLine("G03X" & Format(Xv + Rt6(1), "0.000") & "Y" & Format(Yv + Rt6(2), "0.000") & "I" & Format(Rt7(1) - Rt1(1), "0.000") & "J" & Format(Rt7(2) - Rt1(2), "0.000"))
			swf.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			If Zflag = 0 Or Zflag = 3 Then
				swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a single check pass to swc at the top height Zv, using DNo and Feed, with no depth
	''' stepping.
	''' </summary>
	Private Sub NagaCheck1(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double)
		Const ROOT2 As Double = 1.41421356
		Dim HAprR As Double
		Dim RotAxis(6) As Integer
		Dim D(6) As Double
		Dim XT, YK, ZNOW As Double
		Dim Rt0(3) As Double
		Dim Rt1(3) As Double
		Dim Rt2(3) As Double
		Dim Rt3(3) As Double
		Dim Rt4(3) As Double
		Dim Rt5(3) As Double
		Dim Rt6(3) As Double
		Dim Rt7(3) As Double
		Dim Rt8(3) As Double
		Dim Rt9(3) As Double
		
		Try
			AprR = CornerA - MinusRr
			If AprR < CutR Then
				AprR = CutR
			End If
			
			RotAxis(1) = 1
			RotAxis(2) = 0
			D(1) = Angle
			
			rot3dp(RotAxis, D)
			
			bxy(1) = 0
			bxy(2) = 0
			bxy(3) = 0
			
			' The names XT and YK are swapped here, yet each point gets the same value as in the
			' other two methods, so the contour is identical.
			YK = TateA / 2
			XT = YokoA / 2
			
			HAprR = AprR / ROOT2
			
			Rt0(1) = HAprR
			Rt0(2) = YK - AprR + HAprR
			
			gorot(Rt0)
			
			Rt1(1) = 0
			Rt1(2) = YK
			
			gorot(Rt1)
			
			Rt2(1) = CornerA - XT
			Rt2(2) = YK
			
			gorot(Rt2)
			
			Rt3(1) = CornerA - XT
			Rt3(2) = - YK
			
			gorot(Rt3)
			
			Rt4(1) = XT - CornerA
			Rt4(2) = - YK
			
			gorot(Rt4)
			
			Rt5(1) = XT - CornerA
			Rt5(2) = YK
			
			gorot(Rt5)
			
			Rt6(1) = - HAprR
			Rt6(2) = YK - AprR + HAprR
			
			gorot(Rt6)
			
			Rt7(1) = 0
			Rt7(2) = YK - AprR
			
			gorot(Rt7)
			
			Rt8(1) = CornerA - XT
			Rt8(2) = 0
			
			gorot(Rt8)
			
			Rt9(1) = XT - CornerA
			Rt9(2) = 0
			
			gorot(Rt9)
			
			swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			If ZFchange > 0 Then
				ZNOW = Zv + ZFchange
			Else
				ZNOW = Zv
			End If
			If G01Mode = 1 Then
				swc.WriteLine("G01Z" & Format(ZNOW, "0.000") & "F" & Format(ZFeed, "0"))
				swc.WriteLine("F" & Format(Feed, "0"))
			Else
				swc.WriteLine("G00Z" & Format(ZNOW, "0.000"))
			End If
			swc.WriteLine("G01Z" & Format(Zv, "0.000"))
			' The program pauses with an optional stop (M01) and then restarts the spindle (M03)
			' before the contour is traced.
			swc.WriteLine("M01")
			swc.WriteLine("M03")
			swc.WriteLine("G01G41X" & Format(Xv + Rt0(1), "0.000") & "Y" & Format(Yv + Rt0(2), "0.000") & "D" & Format(DNo, "0"))
			swc.WriteLine("G03X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000") & "I" & Format(Rt7(1) - Rt0(1), "0.000") & "J" & Format(Rt7(2) - Rt0(2), "0.000"))
			swc.WriteLine("G01X" & Format(Xv + Rt2(1), "0.000") & "Y" & Format(Yv + Rt2(2), "0.000"))
			swc.WriteLine("G03X" & Format(Xv + Rt3(1), "0.000") & "Y" & Format(Yv + Rt3(2), "0.000") & "I" & Format(Rt8(1) - Rt2(1), "0.000") & "J" & Format(Rt8(2) - Rt2(2), "0.000"))
			swc.WriteLine("G01X" & Format(Xv + Rt4(1), "0.000") & "Y" & Format(Yv + Rt4(2), "0.000"))
			swc.WriteLine("G03X" & Format(Xv + Rt5(1), "0.000") & "Y" & Format(Yv + Rt5(2), "0.000") & "I" & Format(Rt9(1) - Rt4(1), "0.000") & "J" & Format(Rt9(2) - Rt4(2), "0.000"))
			swc.WriteLine("G01X" & Format(Xv + Rt1(1), "0.000") & "Y" & Format(Yv + Rt1(2), "0.000"))
			swc.WriteLine("G03X" & Format(Xv + Rt6(1), "0.000") & "Y" & Format(Yv + Rt6(2), "0.000") & "I" & Format(Rt7(1) - Rt1(1), "0.000") & "J" & Format(Rt7(2) - Rt1(2), "0.000"))
			swc.WriteLine("G01G40X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
			swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub
	
End Class
