' A partial Windows Forms class that declares file paths, coordinate values, saved colors and
' small coordinate arrays, builds its controls through InitializeComponent, and releases its
' component container when disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String

    Private Xv, Yv, Zv, Av, Cpich As Double
    Private YokoX As Double '長孔長さ（X座標補正用）
    Private TateX As Double '長孔長さ（Y座標補正用）

    Private OrgColorF As System.Drawing.Color
    Private OrgColorB As System.Drawing.Color
    ''' <summary>
    ''' With an upper bound of 3, each of these arrays holds four elements, indexed 0 to 3.
    ''' </summary>
    Private xy1(3) As Double    '変換後データ
    Private xy2(3) As Double    '変換後データエーガイド1裏
    Private xy3(3) As Double    '変換後データエーガイド2裏
    Private xy4(3) As Double    '変換後データエーガイド3裏
    Private xy5(3) As Double    '変換後データエーガイド4裏
    Private xy6(3) As Double    '変換後データエーガイド5裏

    Private cnt1(3) As Double    '変換後中心座標値

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose and only if it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are still released.
        MyBase.Dispose(disposing)
    End Sub

End Class
