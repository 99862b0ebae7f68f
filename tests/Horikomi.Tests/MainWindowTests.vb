''' <summary>The main window's own jobs (M1 to M7).</summary>
Public Class MainWindowTests
    Implements IDisposable

    Public Sub New()
        Curdr = Application.StartupPath
        For Each f As String In {"Language.ini", "Parameter.ini"}
            File.Delete(Path.Combine(Curdr, f))
        Next
        English = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In {"Language.ini", "Parameter.ini"}
            File.Delete(Path.Combine(Curdr, f))
        Next
        English = False
    End Sub

    <Fact>
    Public Sub LanguageIniGivesEnglishAndTheButtonSwitches()
        File.WriteAllLines(Path.Combine(Application.StartupPath, "Language.ini"), {"ENGLISH", "ON"})
        Using f As New FormMain
            Dim seen = Modal.Run(Sub() f.Show())
            Assert.Empty(seen)
            Assert.Equal("RECTANGLE", f.btnSikaku.Text)
            Assert.Equal("Japanese", f.btnEnglish.Text)
            f.btnEnglish.PerformClick()
            Assert.Equal("４角穴", f.btnSikaku.Text)
            Assert.Equal("English", f.btnEnglish.Text)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

End Class
