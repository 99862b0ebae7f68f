''' <summary>
''' The values the forms share: language, program folder, Parameter.ini settings, the entries of
''' the machining window in use, the deep cut settings and the NC files being written.
''' The initial values let every job run on a first start, before any ini file exists.
''' </summary>
Public Module CommonModule

    Public English As Boolean = False
    Public LangButton As Boolean = True
    Public Curdr As String = ""
    Public UseEditor As String = "notepad"

    ' Parameter.ini: rapid rates in mm/min, time corrections, and the island widths in percent
    ' of the tool diameter (first width, standard and maximum cutting width).
    Public FastX As Integer = 10000
    Public FastY As Integer = 10000
    Public FastZ As Integer = 10000
    Public G00Hosei As Double = 1.0
    Public G01Hosei As Double = 1.0
    Public FirstHi As Integer = 150
    Public StdHi As Integer = 50
    Public MaxHi As Integer = 80

    ' The island dialog's choices and widths.
    Public SimaKakou As Integer
    Public TeimenSiage As Integer
    Public SimaFlag As Integer
    Public SimaHaba As Double
    Public StdHaba As Double
    Public MaxHaba As Double

    ' The machining window's entries.
    Public G92 As Integer
    Public G01Mode As Integer
    Public NCflag As Integer
    Public Herical As Integer
    Public SLeft As Integer
    Public DataUnit As Integer
    Public ReturnHeight As Integer
    Public DNo As Integer
    Public DNo2 As Integer
    Public Feed As Integer
    Public Feed2 As Integer
    Public Speed As Integer
    Public Speed2 As Integer
    Public ZFeed As Integer
    Public Kaisu As Integer
    Public Num As Integer
    Public Num2 As Integer
    Public CutterD As Double
    Public CutterD2 As Double
    Public CutR As Double
    Public CutR2 As Double
    Public Pitch As Double
    Public RapidZ As Double
    Public ZFchange As Double
    Public MinusRr As Double
    Public AprR As Double
    Public CornerR As Double
    Public Tate As Double
    Public Yoko As Double
    Public RoughH As Double
    Public FinishH As Double
    Public Angle As Double

    ' Deep cut cycle: layers of DepthPich, lifted by Zup (ZUpFlag 1) or to RapidZ, with the
    ' DwellStr lines 1 to ListCount written after each lift when DwellFlag is 1.
    Public Const DwellMax As Integer = 10
    Public DeepMode As Integer
    Public DepthPich As Double = 1.0
    Public ZUpFlag As Integer
    Public Zup As Double = 1.0
    Public DwellFlag As Integer
    Public ListCount As Integer
    Public DwellStr(DwellMax) As String

    ' Pmd(3) is the start Z of the time estimate.
    Public Pmd(3) As Double

    ' The NC files being written (roughing, finishing, check), the outline file File9 and a
    ' data file being read.
    Public swr As System.IO.StreamWriter
    Public swf As System.IO.StreamWriter
    Public swc As System.IO.StreamWriter
    Public Ssw As System.IO.StreamWriter
    Public Ssr As System.IO.StreamReader

    ' The outline's extent, which the graph window is scaled to.
    Public Area1 As New ZukeiArea

    ''' <summary>
    ''' False, after the message "Input a number.", when one of the boxes holds text that is not a
    ''' number. Empty boxes pass: the windows refuse those with their own message.
    ''' </summary>
    Public Function NumbersOnly(ByVal ParamArray boxes() As TextBox) As Boolean
        For Each t As TextBox In boxes
            If t.Text <> "" And Not IsNumeric(t.Text) Then
                If English Then
                    MsgBox("Input a number.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
        Next
        Return True
    End Function

End Module
