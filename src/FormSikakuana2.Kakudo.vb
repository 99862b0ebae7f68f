' Computes the outline points of a rectangular cap or plug centred on the hole, from the hole
' opening TateA by YokoA, corner radius CornerA and cut CutA. Kakudo passes CommonModule.Angle to
' rot3dp, clears bxy, then fills the shared arrays xy1 to xy11 and cnt1 to cnt5, handing each to
' gorot as soon as it is set. When ist is 1, isxx may also be incremented.
Partial Public Class FormSikakuana2
    Inherits Form

    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Integer)


        'TateA:穴の開口たて
        'YokoA:穴の開口横
        'キャップまたはふたの四角座標角度調整

        Dim findX As Double
        Dim ar2 As Double = 1.41421356          '√2

        Dim kaku(6) As Integer                  '角度（0..6)7個
        Dim kakudo1(6) As Double                '角度（0..6)7個
        Dim chkg, chk As Double


        ' chkg is the corner radius left after the cut: CornerA 5 with CutA 2 gives 3, while CutA
        ' 6 gives 0.
        chkg = CornerA - CutA                   '切り上げ後の半径
        If chkg < 0 Then chkg = 0               'マイナスの場合は０に

        ' chk uses the rounded radius AprR instead, and stays 0 when it does not exceed the cut,
        ' which turns off the final check.
        If CommonModule.AprR <= CutA Then       '四捨五入の半径が切り上げ以下
            chk = 0                             '見えない場合
        Else                                    '四捨五入した半径の方が大きい場合
            chk = CommonModule.AprR - CutA
        End If


        '穴の開口部を通れるか、通れないか。

        'キャップ外径と穴の開口部をクロスさせる

        kaku(1) = 1                             'キャップまたは栓を設定
        kaku(2) = 0
        kakudo1(1) = CommonModule.Angle
        Call rot3dp(kaku, kakudo1)

        '----穴中心座標を中心にする

        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0

        Dim CutT As Double                      'キャップたて
        Dim CutY As Double                      'キャップよこ

        ' Half-height minus the cut: TateA 20 with CutA 2 gives 8; clamping means a cut wider than
        ' half the opening collapses that side to the centre line.
        CutT = TateA / 2 - CutA                '中心からキャップ幅を打つ
        If CutT < 0 Then CutT = 0

        CutY = YokoA / 2 - CutA               '中心からキャップ幅を打つ
        If CutY < 0 Then CutY = 0             'マイナスの場合は０に


        ' findX is chk times cos 45°, so chk 1.41421356 gives 1; xy1 and xy11 mirror each other at
        ' ±findX.
        findX = chk / ar2
        xy1(1) = findX                          '四角角
        xy1(2) = CutT - chk + findX
        Call gorot(xy1)

        'y(6)  
        xy2(1) = 0
        xy2(2) = CutT
        Call gorot(xy2)

        'y(7)  
        xy3(1) = chkg - CutY
        xy3(2) = CutT
        Call gorot(xy3)

        'y(8)  
        xy4(1) = -CutY
        xy4(2) = CutT - chkg
        Call gorot(xy4)

        'y(9)
        xy5(1) = -CutY
        xy5(2) = chkg - CutT
        Call gorot(xy5)


        'y(10)
        xy6(1) = chkg - CutY
        xy6(2) = -CutT
        Call gorot(xy6)

        'y(11)
        xy7(1) = CutY - chkg
        xy7(2) = -CutT
        Call gorot(xy7)

        'y(12)
        xy8(1) = CutY
        xy8(2) = chkg - CutT
        Call gorot(xy8)

        'y(13)
        xy9(1) = CutY
        xy9(2) = CutT - chkg
        Call gorot(xy9)

        'y(14)
        xy10(1) = CutY - chkg
        xy10(2) = CutT
        Call gorot(xy10)

        'y(15)
        xy11(1) = -findX
        xy11(2) = CutT - chk + findX
        Call gorot(xy11)


        cnt1(1) = 0
        cnt1(2) = CutT - chk
        Call gorot(cnt1)

        ' cnt2 to cnt5 sit chkg in from both edges at each corner.
        cnt2(1) = chkg - CutY
        cnt2(2) = CutT - chkg
        Call gorot(cnt2)

        cnt3(1) = chkg - CutY
        cnt3(2) = chkg - CutT
        Call gorot(cnt3)

        cnt4(1) = CutY - chkg
        cnt4(2) = chkg - CutT
        Call gorot(cnt4)

        cnt5(1) = CutY - chkg
        cnt5(2) = CutT - chkg
        Call gorot(cnt5)


        ' Counts isxx when the corner point's y falls below -CutT, leaving at once, or when its x
        ' exceeds CutY.
        If ist = 1 And chk > 0 Then
            If (CutT - chk + findX) < -CutT Then
                isxx += 1
                Exit Sub
            Else
                If findX > CutY Then       '四角角x座標が穴開口幅より大きい場合
                    isxx += 1
                End If
            End If
        End If


    End Sub

End Class
