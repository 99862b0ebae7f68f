' Declares a Windows Forms form's controls and its form-level working state: text boxes, buttons,
' radio buttons, panels, labels, a grid, a picture box, a folder browser and a file-open dialog,
' plus path strings, scalar doubles and eighteen small numeric arrays. The constructor builds the
' controls through InitializeComponent, and Dispose releases the form's component container. Event
' handlers elsewhere in the class read and write these fields.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナに必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses. Each field stays
    ''' Nothing until InitializeComponent assigns it, so no control may be touched before the
    ''' constructor has run it.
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
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents rbnLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rbnCnt As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtKaisu As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Dim at class level makes these fields Private. The three strings start as Nothing, not as
    ''' empty strings, so code reading them before assignment must allow for Nothing.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    ''' <summary>
    ''' Starts at 0 and is shared by every method of the form instance.
    ''' </summary>
    Dim isxx As Integer

    ''' <summary>
    ''' These four scalars start at 0.0 and keep their last values between event calls for the life
    ''' of the form instance.
    ''' </summary>
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim Av As Double

    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty until something assigns them.
    ''' </summary>
    Private OrgColorF As Color
    Private OrgColorB As Color

    ''' <summary>
    ''' A bound of 3 gives indices 0 through 3, so each of these thirteen arrays holds four Doubles,
    ''' all initialized to 0.0.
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
    ''' Same layout as the xy arrays: five arrays of four zero-initialized Doubles, indexed 0 to 3.
    ''' </summary>
    Dim cnt1(3) As Double
    Dim cnt2(3) As Double
    Dim cnt3(3) As Double
    Dim cnt4(3) As Double
    Dim cnt5(3) As Double

    ''' <summary>
    ''' InitializeComponent must be the first step here, because every WithEvents control field
    ''' above is Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer, and then managed components
        ' must not be touched. The Nothing check covers a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, so the base Form always releases its own
        ' resources after the components.
        MyBase.Dispose(disposing)
    End Sub

End Class
