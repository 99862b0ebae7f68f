' Declares a designer-generated Windows form that keeps file paths, an integer direction flag,
' point values and several four-element Double arrays as private state, builds its controls
' through InitializeComponent in the constructor, and releases its component container when
' disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>FILEパス：G-CODE出力用（GAP-2D）</summary>
    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String

    ''' <summary>入力方向判定</summary>
    Private isxx As Integer

    ''' <summary>点情報保管用（座標、Z座標、角度）</summary>
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private Av As Double
    Private OrgColorF As Color
    Private OrgColorB As Color

    ''' <summary>捨てCAM下穴加工用変数</summary>
    Private xy1(3), xy2(3), xy3(3), xy4(3), xy5(3), xy6(3), xy7(3), xy8(3), xy9(3), xy10(3), xy11(3), xy22(3) As Double

    ''' <summary>彫り込みKey作成用：輪郭情報保管用</summary>
    Private cnt1(3), cnt2(3), cnt3(3), cnt4(3), cnt5(3) As Double

    ''' <summary>
    ''' InitializeComponent must run first so that the designer-built controls exist before any
    ''' other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal and only if it was created; the base
        ' Dispose call runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
