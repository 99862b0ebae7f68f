' Main launcher window for the program. On load it lets only one running copy proceed, using a
' named mutex. It then reads Language.ini and Parameter.ini from the startup folder into shared
' settings and sets every caption through Hyoji. Each button opens one dialog; most of them are
' opened only after UserRightCheck.UserCheckRight returns True. On close, the copy that owns the
' mutex writes the settings back to Parameter.ini and then releases the mutex.
Imports System.Threading
Imports System.IO
Public Class FormMain
    ''' <summary>
    ''' Named mutex created in FormMain_Load. FormClosing closes its handle on both branches.
    ''' </summary>
    Private objMutex As Threading.Mutex
    ''' <summary>
    ''' Set to True only when the zero-timeout WaitOne acquired the mutex. FormClosing checks it to
    ''' decide whether to save the settings and release the mutex.
    ''' </summary>
    Private mutexOwned As Boolean
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        Me.Close()
        ' Me.Close runs FormClosing first, so the settings are saved before Application.Exit ends
        ' the message loop and any modeless forms still open.
        Windows.Forms.Application.Exit()
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Overwrites Parameter.ini on every close of the copy that owns the mutex. The nine lines
        ' must stay in the same order and types as the reader in FormMain_Load, or the next start
        ' will assign wrong fields or fail.
        If mutexOwned = False Then
            ' This copy never owned the mutex, so it only closes the handle. Calling ReleaseMutex
            ' on a mutex the thread does not own raises an exception.
            objMutex.Close()
            Return
        End If
        ' Curdr was set from StartupPath during load. The StreamWriter replaces the file's whole
        ' content rather than appending to it.
        Dim fs As New System.IO.StreamWriter(Curdr + "\Parameter.ini")
        fs.WriteLine(UseEditor)
        fs.WriteLine(FastX)
        fs.WriteLine(FastY)
        fs.WriteLine(FastZ)
        fs.WriteLine(G00Hosei)
        fs.WriteLine(G01Hosei)
        fs.WriteLine(FirstHi)
        fs.WriteLine(StdHi)
        fs.WriteLine(MaxHi)
        fs.Close()
        ' The mutex is released before the handle is closed, so a later start's WaitOne can
        ' acquire it.
        objMutex.ReleaseMutex()
        objMutex.Close()
    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' initiallyOwned is False, so ownership comes only from the WaitOne call that follows.
        objMutex = New Threading.Mutex(False, "Horikomi")
        ' A timeout of 0 polls without blocking. It returns False at once when another process
        ' holds "Horikomi".
        mutexOwned = objMutex.WaitOne(0, False)
        If mutexOwned = False Then
            ' Language.ini has not been read yet, so this message uses whatever value English
            ' already holds.
            If English = True Then
                MessageBox.Show("Already Program has started!")
            Else
                MessageBox.Show("すでにアプリケーションが起動しています。")
            End If
            ' Closing from Load raises FormClosing, where the unowned branch runs and
            ' Parameter.ini is left unchanged.
            Me.Close()
            Exit Sub
        End If
        Dim fs As System.IO.StreamReader = Nothing
        Try
            ' Both ini files are expected beside the executable, and FormClosing writes
            ' Parameter.ini to the same folder.
            Curdr = Windows.Forms.Application.StartupPath
            If System.IO.File.Exists(Curdr + "\Language.ini") = True Then
                fs = New System.IO.StreamReader(Curdr + "\Language.ini")
                Dim s As String = ""
                Dim t As String = ""
                s = fs.ReadLine
                t = fs.ReadLine
                fs.Close()
                If s = "ENGLISH" Then
                    English = True
                Else
                    English = False
                End If
                If t = "OFF" Then
                    LangButton = False
                Else
                    LangButton = True
                End If
                ' When Language.ini is absent, this whole block is skipped, so English, LangButton
                ' and the button's visibility keep their existing values.
                If LangButton = True Then
                    btnEnglish.Visible = True
                    If English = True Then
                        btnEnglish.Text = "Japanese"
                    Else
                        btnEnglish.Text = "English"
                    End If
                Else
                    btnEnglish.Visible = False
                End If
            End If
            If System.IO.File.Exists(Curdr + "\Parameter.ini") = True Then
                fs = New System.IO.StreamReader(Curdr + "\Parameter.ini")
                ' The fields are read in the same fixed nine-line order that FormClosing writes
                ' them. If a conversion fails, the fields already read keep their new values and
                ' the later ones keep their old ones. The exception then skips Hyoji, so the
                ' captions stay as they are.
                UseEditor = fs.ReadLine()
                ' CInt rounds a decimal string, so "2.5" becomes 2. CDbl below parses using the
                ' current culture.
                FastX = CInt(fs.ReadLine)
                FastY = CInt(fs.ReadLine)
                FastZ = CInt(fs.ReadLine)
                G00Hosei = CDbl(fs.ReadLine)
                G01Hosei = CDbl(fs.ReadLine)
                FirstHi = CInt(fs.ReadLine)
                StdHi = CInt(fs.ReadLine)
                MaxHi = CInt(fs.ReadLine)
                fs.Close()
            End If
            Call Hyoji()
        Catch ex As Exception
            ' fs holds whichever reader was opened last, so the file that failed is the one closed
            ' here.
            If fs IsNot Nothing Then fs.Close()
            MsgBox(Curdr + "\Language.iniまたは、Parameter.iniファイルが読めません。" + vbCrLf + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The dialog is built before the rights check and disposed whether or not it was shown. Forms
    ''' opened with ShowDialog are not disposed when the user closes them, so Dispose is needed
    ''' here.
    ''' </summary>
    Private Sub btnSikaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSikaku.Click
        Dim Form As New FormSikakuana
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnSikaku2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSikaku2.Click
        Dim Form As New FormSikakuana2
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()

    End Sub

    Private Sub btnSumitori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSumitori.Click
        Dim Form As New FormSumitori
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnNagaana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNagaana.Click
        Dim Form As New FormNagaAna
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKey.Click
        Dim Form As New FormKey
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnKey2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKey2.Click
        Dim Form As New FormKey2
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Opened modeless with Show, so this window is not disposed here. Forms opened with Show are
    ''' disposed when the user closes them.
    ''' </summary>
    Private Sub btnAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAngle.Click
        Dim Form As New FormAngle
        If UserRightCheck.UserCheckRight = True Then
            Form.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same modeless pattern as btnAngle_Click.
    ''' </summary>
    Private Sub btnGetCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetCenter.Click
        Dim Form As New FormGetCenter
        If UserRightCheck.UserCheckRight = True Then
            Form.Show()
        End If
    End Sub

    Private Sub btnKonoji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKonoji.Click
        Dim Form As New FormOpenSikaku
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnUmizo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUmizo.Click
        Dim Form As New FormUmizo
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnLchara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLchara.Click
        Dim Form As New FormLcharacter
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLine.Click
        Dim Form As New FormLine
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    Private Sub btnNcDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNcDisp.Click
        Dim Form As New FormNCdisp
        If UserRightCheck.UserCheckRight = True Then
            Form.ShowDialog()
        End If
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the drawing forms, this form and FormSet below open without the UserCheckRight test.
    ''' </summary>
    Private Sub btnMainte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainte.Click
        Dim Form As New UserFormMente
        Form.ShowDialog()
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' The button caption always names the language that is not active, and Hyoji then redraws
    ''' every caption to match.
    ''' </summary>
    Private Sub btnEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnglish.Click
        If English = True Then
            English = False
            btnEnglish.Text = "English"
        Else
            English = True
            btnEnglish.Text = "Japanese"
        End If
        Call Hyoji()
    End Sub
    ''' <summary>
    ''' Every caption depends only on English. Panel2 and Panel4 are swapped so exactly one of them
    ''' is visible for each language.
    ''' </summary>
    Private Sub Hyoji()
        If English = True Then
            Me.Text = "Dig Slots  Ramping cut (OFFSET G41)"
            Label1.Text = "Dig Slots (OFFSET G41)"
            Label2.Text = "Rectangle, Long hole, etc"
            Label3.Text = "New Information"
            Panel2.Visible = False
            Panel4.Visible = True
            btnMainte.Text = "Maintenance"
            btnSet.Text = "Parameter"
            btnSikaku.Text = "RECTANGLE"
            btnSikaku2.Text = "RECTANGL2"
            btnSumitori.Text = "CORNER"
            btnNagaana.Text = "LONG HOLE"
            btnAngle.Text = "ANGLE ROT"
            btnGetCenter.Text = "CENTER"
            btnKey.Text = "KEYWAY"
            btnKey2.Text = "KEYWAY2"
            btnKonoji.Text = "OPEN RECT"
            btnUmizo.Text = "U SLOT"
            btnLchara.Text = "L SLOT"
            btnLine.Text = "LINE"
            btnNcDisp.Text = "Display NC data (Multi)"
            btnEnd.Text = "END"
        Else
            Me.Text = "掘り込み　ランピング加工　（オフセット　Ｇ４１）"
            Label1.Text = "掘り込み　（オフセット　Ｇ４１）"
            Label2.Text = "４角穴、長穴、ｅｔｃ"
            Label3.Text = " 　　　最新情報"
            Panel2.Visible = True
            Panel4.Visible = False
            btnMainte.Text = "メンテナンス"
            btnSet.Text = "設定"
            btnSikaku.Text = "４角穴"
            btnSikaku2.Text = "４角穴２"
            btnSumitori.Text = "隅取り"
            btnNagaana.Text = "長穴"
            btnAngle.Text = "角度変換"
            btnGetCenter.Text = "中心計算"
            btnKey.Text = "キー溝"
            btnKey2.Text = "キー溝２"
            btnKonoji.Text = "コの字"
            btnUmizo.Text = "Ｕ溝"
            btnLchara.Text = "Ｌ字"
            btnLine.Text = "直線"
            btnNcDisp.Text = "ＮＣ作図（重ね書き）"
            btnEnd.Text = "終了"
        End If
    End Sub

    ''' <summary>
    ''' Opened modeless and not disposed here, like FormAngle.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim Form As New FormWeb
        Form.Show()
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        ' Modal and disposed after it closes. FormClosing saves the settings to Parameter.ini, so
        ' changes made here persist only when this copy owns the mutex.
        Dim Form As New FormSet
        Form.ShowDialog()
        Form.Dispose()
    End Sub


End Class
