' Drives the real FormMain and FormSet through Modal.Run, which answers every message box and
' dialog that an action opens and gives back what it saw. The tests then check the texts on
' screen, the Language.ini and Parameter.ini files in the startup folder, and the shared settings.
' The constructor and Dispose both delete those two files and reset English, so each test starts
' with no files and in Japanese. Windows that end their message loop, or that must run as a second
' copy, run on their own STA thread, which is joined before the asserts.
Imports System.Reflection
Imports System.Threading

''' <summary>The main window's own jobs.</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Points Curdr at the startup folder, where these tests look for the ini files, then reuses
    ''' Dispose so each test begins without leftovers from an earlier run.
    ''' </summary>
    Public Sub New()
        Curdr = Application.StartupPath
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does nothing for a file that is absent, so this also works on a clean
        ' folder.
        For Each f As String In {"Language.ini", "Parameter.ini"}
            File.Delete(Path.Combine(Application.StartupPath, f))
        Next
        ' English is shared state that the language tests change, so it is put back for whichever
        ' test runs next.
        English = False
    End Sub

    Private Shared Function Ini(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    <Fact>
    Public Sub LanguageIniGivesEnglishAndTheButtonSwitches()
        ' The first line picks the starting language and the second whether the switch button is
        ' shown; the next test uses OFF to hide it.
        File.WriteAllLines(Ini("Language.ini"), {"ENGLISH", "ON"})
        Using f As New FormMain
            ' An empty list means that opening the window raised no message box or dialog.
            Dim seen = Modal.Run(Sub() f.Show())
            Assert.Empty(seen)
            Assert.Equal("RECTANGLE", f.btnSikaku.Text)
            Assert.Equal("Japanese", f.btnEnglish.Text)
            ' The button toggles: while the window is in English the button reads Japanese, and
            ' one click turns the captions back and its own text to English.
            f.btnEnglish.PerformClick()
            Assert.Equal("４角穴", f.btnSikaku.Text)
            Assert.Equal("English", f.btnEnglish.Text)
            ' Closing runs inside Modal.Run, so any dialog that closing raises is answered instead
            ' of blocking the test.
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub LanguageOffHidesTheButton()
        File.WriteAllLines(Ini("Language.ini"), {"JAPANESE", "OFF"})
        Using f As New FormMain
            Modal.Run(Sub() f.Show())
            Assert.False(f.btnEnglish.Visible)
            Assert.Equal("４角穴", f.btnSikaku.Text)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub ParameterSetReachesParameterIniAndIsReadBackOnTheNextStart()
        Using f As New FormMain
            Modal.Run(Sub() f.Show())
            ' The lambda is the answer that Modal hands to the FormSet dialog once it is modal: it
            ' fills four boxes and presses OK.
            Dim seen = Modal.Run(Sub() f.btnSet.PerformClick(),
                                 Sub(d)
                                     Dim s = CType(d, FormSet)
                                     s.txtEditor.Text = "myeditor"
                                     s.txtFastX.Text = "7000"
                                     s.txtG01Hosei.Text = "1.25"
                                     s.txtMaxHi.Text = "90"
                                     s.btnOK.PerformClick()
                                 End Sub)
            Assert.IsType(Of FormSet)(seen.Single().Window)
            Modal.Run(Sub() f.Close())
        End Using
        ' The nine lines follow the order of the reset at the end of this test: editor, FastX,
        ' FastY, FastZ, G00Hosei, G01Hosei, FirstHi, StdHi, MaxHi. Untouched fields keep 10000,
        ' 10000, 1, 150 and 50.
        Assert.Equal({"myeditor", "7000", "10000", "10000", "1", "1.25", "150", "50", "90"}, File.ReadAllLines(Ini("Parameter.ini")))

        ' Every value differs from the defaults, so reading the file back on start and then
        ' closing must leave these exact lines.
        File.WriteAllLines(Ini("Parameter.ini"), {"vi", "1000", "2000", "3000", "1.5", "0.5", "160", "40", "70"})
        Using f As New FormMain
            Modal.Run(Sub() f.Show())
            Modal.Run(Sub() f.Close())
        End Using
        Assert.Equal({"vi", "1000", "2000", "3000", "1.5", "0.5", "160", "40", "70"}, File.ReadAllLines(Ini("Parameter.ini")))
        ' Starting the form read the file into the shared globals; they are reset so later tests,
        ' such as the FastY check, see the defaults.
        FastX = 10000 : FastY = 10000 : FastZ = 10000 : G00Hosei = 1 : G01Hosei = 1 : FirstHi = 150 : StdHi = 50 : MaxHi = 80
    End Sub

    <Fact>
    Public Sub ParameterRefusesAWordAndStoresNothing()
        Using s As New FormSet
            Modal.Run(Sub() s.Show())
            s.txtFastY.Text = "fast"
            Dim seen = Modal.Run(Sub() s.btnOK.PerformClick())
            ' A word in a number box gives one message box, and the window stays open. FastY still
            ' holding 10000 shows nothing was stored.
            Assert.Equal({"数値を入力してください。"}, Modal.Messages(seen))
            Assert.True(s.Visible)
            Assert.Equal(10000, FastY)
        End Using
    End Sub

    <Fact>
    Public Sub EndWritesParameterIni()
        ' End calls Application.Exit, which ends the message loops of its thread: it runs on a
        ' thread of its own, so that the windows of later tests still run theirs.
        Dim closed As Boolean
        ' closed is written on the worker and read only after Join.
        Dim t As New Thread(Sub()
                                Using f As New FormMain
                                    Modal.Run(Sub() f.Show())
                                    Modal.Run(Sub() f.btnEnd.PerformClick())
                                    closed = Not f.Visible
                                End Using
                            End Sub)
        ' Windows Forms windows need an STA thread.
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        Application.DoEvents()
        Assert.True(closed)
        ' Only the line count is checked, since the values are whatever the shared settings held
        ' at the time.
        Assert.Equal(9, File.ReadAllLines(Ini("Parameter.ini")).Length)
    End Sub

    <Fact>
    Public Sub ASecondStartSaysSoAndCloses()
        ' Under Mono a named mutex is seen within one process only, so the second copy is started
        ' on another thread while the first runs.
        Using first As New FormMain
            Modal.Run(Sub() first.Show())
            Dim seen As List(Of Modal.Seen) = Nothing, closed As Boolean
            ' seen and closed are filled on the worker and read only after Join, while first keeps
            ' running on this thread.
            Dim t As New Thread(Sub()
                                    Using second As New FormMain
                                        seen = Modal.Run(Sub() second.Show())
                                        closed = Not second.Visible
                                    End Using
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.Start()
            t.Join()
            Assert.Equal({"すでにアプリケーションが起動しています。"}, Modal.Messages(seen))
            Assert.True(closed)
            ' The second copy leaves Parameter.ini to the first.
            Assert.False(File.Exists(Ini("Parameter.ini")))
            Assert.True(first.Visible)
            Modal.Run(Sub() first.Close())
        End Using
    End Sub

    <Fact>
    Public Sub EveryMachiningAndToolButtonShowsTheLicenceRefusalAndOpensNothing()
        Using f As New FormMain
            Modal.Run(Sub() f.Show())
            ' All 13 buttons must each give exactly one message box, the licence refusal, and
            ' leave FormMain as the only open form.
            For Each b As Button In {f.btnSikaku, f.btnSikaku2, f.btnSumitori, f.btnNagaana, f.btnKey, f.btnKey2, f.btnAngle,
                                     f.btnGetCenter, f.btnKonoji, f.btnUmizo, f.btnLchara, f.btnLine, f.btnNcDisp}
                Dim seen = Modal.Run(Sub() b.PerformClick())
                Assert.Equal({"正常なHorikomi_UserMath.dllファイルがありません。"}, Modal.Messages(seen))
                Assert.Single(seen)
                Assert.Single(Application.OpenForms.Cast(Of Form)())
            Next
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Fact>
    Public Sub MaintenanceAndNewInformationOpenTheirWindows()
        Using f As New FormMain
            Modal.Run(Sub() f.Show())
            Dim seen = Modal.Run(Sub() f.btnMainte.PerformClick())
            Assert.IsType(Of UserFormMente)(seen.Single().Window)
            ' LinkLabel has no PerformClick, so its protected OnLinkClicked is called through
            ' reflection with the first link, as a click would.
            Dim onLink = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
            onLink.Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
            ' Mono's WebBrowser has no engine to show the page: the window opening is what is seen.
            Dim web = Application.OpenForms.OfType(Of FormWeb)().Single()
            Assert.True(web.Visible)
            ' FormWeb is not modal, so Modal leaves it alone and it is closed by hand.
            web.Close()
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

End Class
