' Declares a Windows Forms form that keeps three path strings, a set of scalar Double and Integer
' values, two Color fields, groups of four-element Double arrays, and WithEvents references to its
' labels, text boxes, buttons, radio buttons, panels, a save dialog and nine text columns. The
' constructor calls InitializeComponent before anything else, so the control fields are filled
' once the form exists. Dispose releases the designer's component container first and then hands
' off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    Dim isxx As Integer
    ''' <summary>
    ''' All nine names on this line are Double, because a trailing As clause in VB.NET applies to
    ''' every declarator before it that has no type of its own.
    ''' </summary>
    Dim Av, Xv, Yv, Zv, Wv, Hv, Rv, Ev, Fv As Double
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    ''' <summary>
    ''' The number in parentheses is an upper bound, not a length, so each of these thirteen arrays
    ''' holds four Doubles indexed 0 to 3, and the single As Double types them all.
    ''' </summary>
    Dim xy1(3), xy2(3), xy3(3), xy4(3), xy5(3), xy6(3), xy7(3), xy8(3), xy9(3), xy10(3), xy11(3), xy22(3), xy33(3) As Double
    ''' <summary>
    ''' Same rule as above: five Double arrays, each with indices 0 through 3.
    ''' </summary>
    Dim cnt1(3), cnt2(3), cnt3(3), cnt4(3), cnt5(3) As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only when disposing is True, on an explicit Dispose
        ' call; on the finalizer path other managed objects may already be finalized. The Nothing
        ' check covers a form whose designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so Form always releases its own resources, whether or not components
        ' existed.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these controls' events, and assigning a
    ''' new instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtZFchange As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtFile3 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp2 As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnEditC As System.Windows.Forms.Button
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextF As System.Windows.Forms.TextBox
    Friend WithEvents TextW As System.Windows.Forms.TextBox
    Friend WithEvents TextH As System.Windows.Forms.TextBox
    Friend WithEvents TextR As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextA As System.Windows.Forms.TextBox
    Friend WithEvents textCR As System.Windows.Forms.TextBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents RbnDeepNo As System.Windows.Forms.RadioButton
    Friend WithEvents RbnDeepYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents LblDia2 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are text box columns, so each cell under them shows and edits its value as text.
    ''' </summary>
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Wide As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Leng As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CornR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RoughZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FinishZ As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
