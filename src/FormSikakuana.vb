' Holds the designer-declared part of a Windows form: the control fields, the constructor that
' builds them, and disposal of the component container. Construction runs InitializeComponent
' once, and Dispose releases the container before handing off to the base Form. The class-level
' fields declared after the controls (paths, doubles, colors and four-element arrays) are shared
' by every member of this partial class across all its files.
Imports Horikomi_UserMath.Utility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor does nothing but call InitializeComponent, so any setup that reads or
    ''' changes the controls must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, meaning Dispose was called
        ' from code rather than from a finalizer. The Nothing check covers a form whose container
        ' was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the Form itself always tears down its handle and
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class attach event handlers to these
    ''' fields. Assigning a new control to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtZrapid As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFeed As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExe As System.Windows.Forms.Button
    ''' <summary>
    ''' The folder and file dialogs are kept as fields, so the same instances are reused each time
    ''' they are shown.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnDisp As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RdoBtnNo As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtnYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtZFeed As System.Windows.Forms.TextBox
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbnG01 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnG00 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRr As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbnUnit1000 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnUnit1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbnUnit100 As System.Windows.Forms.RadioButton
    Friend WithEvents btnInputZ As System.Windows.Forms.Button
    Friend WithEvents TextZ As System.Windows.Forms.TextBox
    Friend WithEvents txtFile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnKakunin As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rbnNoNC As System.Windows.Forms.RadioButton
    Friend WithEvents rbnNC As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents rbnHerical As System.Windows.Forms.RadioButton
    Friend WithEvents rbnPitch As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtKaisu As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The three path strings stay Nothing until something assigns them, so callers must check for
    ''' that before using them.
    ''' </summary>
    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String
    ''' <summary>
    ''' A field declared with Dim at class level is Private, and isxx starts at 0.
    ''' </summary>
    Dim isxx As Integer

    ''' <summary>
    ''' Xv, Yv and Zv are instance fields rather than locals, so their values persist between calls
    ''' and start at 0.0.
    ''' </summary>
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double

    Dim Av As Double
#Region "プロパティ"

    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty until they are assigned.
    ''' </summary>
    Dim OrgColorF As System.Drawing.Color
    Dim OrgColorB As System.Drawing.Color

    ''' <summary>
    ''' In Visual Basic, (3) gives the upper bound rather than the length. Each array therefore has
    ''' four elements, indexes 0 to 3, all 0.0 at construction. For example, xy1(3) is valid, but
    ''' xy1(4) throws IndexOutOfRangeException.
    ''' </summary>
    Dim xy1(3) As Double
    Dim xy2(3) As Double
    Dim xy3(3) As Double
    Dim xy4(3) As Double
    Dim xy5(3) As Double
    Dim xy6(3) As Double
    Dim xy7(3) As Double
    Dim xy8(3) As Double
    Dim xy9(3) As Double
    Dim xy10(3) As Double
    Dim xy11(3) As Double
    Dim xy22(3) As Double
    Dim xy33(3) As Double

    ''' <summary>
    ''' The cnt arrays are also Double arrays with indexes 0 to 3, allocated when the form is
    ''' created and zero-filled.
    ''' </summary>
    Dim cnt1(3) As Double
    Dim cnt2(3) As Double
    Dim cnt3(3) As Double
    Dim cnt4(3) As Double
    Dim cnt5(3) As Double

#End Region

End Class
