''' <summary>The deep cut cycle of RECTANGLE and RECTANGLE2 with FormDeepSet.</summary>
Public Class DeepCutTests
    Implements IDisposable

    ''' <summary>
    ''' The settings files of both windows; the constructor and Dispose both clean them, so a test
    ''' never sees the settings saved by the test before it.
    ''' </summary>
    Private ReadOnly Inis As String() = {"Shikaku.ini", "ShikakuData.ini", "Shikaku2.ini", "ShikakuData2.ini"}
    ''' <summary>
    ''' A fresh folder for the NC files written by Start; Dispose deletes it together with
    ''' everything written into it.
    ''' </summary>
    Private ReadOnly Dir As String = NewDir("deep")

    ''' <summary>
    ''' xUnit makes a new instance for each test case, so this cleaning runs before every case of
    ''' every theory.
    ''' </summary>
    Public Sub New()
        Clean(Inis)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clean(Inis)
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Find with True searches nested containers too; the first control of that name is taken, and
    ''' a name the window lacks throws at the index.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Open(ByVal win As String) As Form
        ' Any name other than FormSikakuana opens FormSikakuana2.
        Dim f As Form = If(win = "FormSikakuana", CType(New FormSikakuana, Form), New FormSikakuana2)
        ' Show runs under Modal.Run so that a window the form opens while loading is answered
        ' instead of blocking the test.
        Modal.Run(Sub() f.Show())
        Return f
    End Function

    ''' <summary>
    ''' Modal.Run, then disposes the windows it answered: under Mono a dialog left to the
    ''' finalizer after its owner is gone crashes the run.
    ''' </summary>
    Private Shared Function Run(ByVal action As Action, ByVal ParamArray answer() As Action(Of Form)) As List(Of Modal.Seen)
        Dim seen = Modal.Run(action, answer)
        For Each s In seen
            s.Window.Dispose()
        Next
        Return seen
    End Function

    ''' <summary>Turns deep cut on and clicks SET, handing FormDeepSet to answer.</summary>
    Private Shared Function SetDeep(ByVal f As Form, ByVal answer As Action(Of Form)) As List(Of Modal.Seen)
        ' Checking No first makes the move to Yes a real change, so the window reacts to it (SET
        ' enabled, DeepMode 1, as the first test checks) even when Yes was restored as already
        ' checked.
        Ctl(Of RadioButton)(f, "RbnDeepNo").Checked = True
        Ctl(Of RadioButton)(f, "RbnDeepYes").Checked = True
        Return Run(Sub() Ctl(Of Button)(f, "BtnSet").PerformClick(), answer)
    End Function

    ''' <summary>
    ''' Builds an answer for FormDeepSet: zupFlag 1 checks RbnZup and 0 checks RbnRapid, the lift
    ''' text is always 3, and dwell is always on with the given lines before OK.
    ''' </summary>
    Private Shared Function Fill(ByVal depth As String, ByVal zupFlag As Integer, ByVal lines As String) As Action(Of Form)
        Return Sub(w)
                   Dim d = DirectCast(w, FormDeepSet)
                   d.txtDepth.Text = depth
                   d.txtZup.Text = "3"
                   d.RbnZup.Checked = (zupFlag = 1)
                   d.RbnRapid.Checked = (zupFlag = 0)
                   d.ChkDwell.Checked = True
                   d.txtDwell.Text = lines
                   d.btnOK.PerformClick()
               End Sub
    End Function

    <Theory>
    <InlineData("FormSikakuana")>
    <InlineData("FormSikakuana2")>
    Public Sub YesEnablesSetAndNoDisablesIt(ByVal win As String)
        Using f = Open(win)
            Ctl(Of RadioButton)(f, "RbnDeepYes").Checked = True
            Assert.True(Ctl(Of Button)(f, "BtnSet").Enabled)
            ' DeepMode follows the radio buttons at once, before any click on SET.
            Assert.Equal(1, DeepMode)
            Ctl(Of RadioButton)(f, "RbnDeepNo").Checked = True
            Assert.False(Ctl(Of Button)(f, "BtnSet").Enabled)
            Assert.Equal(0, DeepMode)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    ' Depth per layer 2 on a rough depth 5 from Z -1 with Pitch 1: layers end 2, 4 and 5 below Z,
    ' each followed (but the last) by the lift and the inserted lines. The rapid-height case takes
    ' the other roughing writer (start at the upper left).
    <Theory>
    <InlineData("FormSikakuana", 1, "rbnCnt")>
    <InlineData("FormSikakuana", 0, "rbnLeft")>
    <InlineData("FormSikakuana2", 1, "rbnCnt")>
    <InlineData("FormSikakuana2", 0, "rbnLeft")>
    Public Sub StartCutsTheRoughingInLayersWithLiftAndInsertedLines(ByVal win As String, ByVal zupFlag As Integer, ByVal start As String)
        Using f = Open(win)
            ' Depth per layer 2, lift 3, and two lines to insert after each lift.
            SetDeep(f, Fill("2", zupFlag, "G04X1.0" & vbCrLf & "M01"))
            ' Each entry is name=value; the value is taken after the first = rather than by Split,
            ' so a folder path holding = stays whole.
            For Each e In {"txtDia=10", "txtD=1", "txtPitch=1", "txtFeed=500", "txtSpeed=1000", "txtD2=2", "txtKaisu=1",
                           "txtFeed2=300", "txtSpeed2=1200", "txtZrapid=10", "txtRr=1", "txtZFchange=0", "txtRH=5", "txtFH=5",
                           "txtYoko=40", "txtTate=20", "txtCornerR=6", "txtDir=" & Dir, "txtFile=r.nc", "txtFile2=f.nc", "txtFile3=c.nc"}
                ' Find returns every match, so a name that one of the two windows lacks just sets
                ' nothing.
                For Each c As Control In f.Controls.Find(e.Split("="c)(0), True)
                    c.Text = e.Substring(e.IndexOf("="c) + 1)
                Next
            Next
            For Each r In {start, "rbnPitch", "rbnG00", "RdoBtnNo"}
                For Each c As RadioButton In f.Controls.Find(r, True)
                    c.Checked = True
                Next
            Next
            Dim g = Ctl(Of DataGridView)(f, "DataGridView1")
            ' FormSikakuana2 takes five more cells a row, here the same numbers as the width,
            ' length, corner R and two heights entered above.
            If win = "FormSikakuana" Then g.Rows.Add(10.0, 20.0, -1.0, 0.0) Else g.Rows.Add(10.0, 20.0, -1.0, 0.0, 40.0, 20.0, 6.0, 5.0, 5.0)
            Dim seen = Run(Sub() Ctl(Of Button)(f, "btnExe").PerformClick())
            ' Only the row count and the completion message: the folder is new, so no overwrite
            ' question comes up.
            Assert.Equal({"データは 1 行です。", "完了！"}, Modal.Messages(seen))
            Modal.Run(Sub() f.Close())
        End Using
        ' Lifting by Zup 3 from Z -1 gives Z2; the rapid case goes up to the rapid height 10.
        Dim lift = If(zupFlag = 1, "G00Z2.000", "G00Z10.000")
        ' Each layer starts with a rapid to the bottom of the one before (the first to Z -1), then
        ' feeds down by Pitch 1: -2 and -3, then -4 and -5, and the last layer only -6, since 5
        ' below Z ends there; after it come no lift and no inserted lines, only the final rapid to
        ' 10.
        Dim expected = {"G00Z-1.000", "G01Z-2.000", "G01Z-3.000", lift, "G04X1.0", "M01",
                        "G00Z-3.000", "G01Z-4.000", "G01Z-5.000", lift, "G04X1.0", "M01",
                        "G00Z-5.000", "G01Z-6.000", "G00Z10.000"}
        ' Skipping to the first row header drops the file's opening blocks; only Z moves and the
        ' two inserted lines are kept for the comparison.
        Dim got = File.ReadAllLines(Path.Combine(Dir, "r.nc")).SkipWhile(Function(l) Not l.StartsWith("(----  NO")).
            Where(Function(l) l.StartsWith("G00Z") OrElse l.StartsWith("G01Z") OrElse l = "G04X1.0" OrElse l = "M01")
        Assert.Equal(expected, got)
    End Sub

    <Theory>
    <InlineData("FormSikakuana")>
    <InlineData("FormSikakuana2")>
    Public Sub DeepSettingsSurviveClosingAndOpening(ByVal win As String)
        Using f = Open(win)
            ' The inserted text has an empty line and a trailing line break, which the stored list
            ' is expected to lose.
            SetDeep(f, Fill("1.5", 0, "G04X2.0" & vbCrLf & vbCrLf & "M00" & vbCrLf))
            Modal.Run(Sub() f.Close())
        End Using
        ' Overwrites every stored global, so the reopened window can show the earlier values only
        ' by reading them back from its settings file.
        DepthPich = 9 : ZUpFlag = 1 : Zup = 9 : DwellFlag = 0 : ListCount = 0 : DeepMode = 0
        Using f = Open(win)
            Assert.True(Ctl(Of RadioButton)(f, "RbnDeepYes").Checked)
            Assert.True(Ctl(Of Button)(f, "BtnSet").Enabled)
            Dim shown As String = ""
            ' What the reopened FormDeepSet shows; a changed depth then cancelled is not stored.
            Run(Sub() Ctl(Of Button)(f, "BtnSet").PerformClick(),
                      Sub(w)
                          Dim d = DirectCast(w, FormDeepSet)
                          shown = String.Join("|", d.txtDepth.Text, d.txtZup.Text, d.RbnRapid.Checked, d.ChkDwell.Checked, String.Join(",", d.txtDwell.Lines))
                          d.txtDepth.Text = "7"
                          d.btnCancel.PerformClick()
                      End Sub)
            ' The 3 is the lift Fill always enters; the two lines come back without the empty one.
            Assert.Equal("1.5|3|True|True|G04X2.0,M00", shown)
            ' Still 1.5, neither the 9 set above nor the cancelled 7.
            Assert.Equal(1.5, DepthPich)
            Modal.Run(Sub() f.Close())
        End Using
    End Sub

    <Theory>
    <InlineData("FormSikakuana")>
    <InlineData("FormSikakuana2")>
    Public Sub DepthZeroOrElevenLinesGiveTheirMessageAndNothingIsStored(ByVal win As String)
        ' Values Fill would not produce, so the final check shows that the refused entries changed
        ' none of them.
        DepthPich = 2 : Zup = 1 : ZUpFlag = 0 : DwellFlag = 0 : ListCount = 0
        Using f = Open(win)
            ' One answer drives a single FormDeepSet through both refusals, the dialog staying
            ' open after each OK, and then Cancel closes it.
            Dim seen = SetDeep(f, Sub(d)
                                      Fill("0", 1, "M01")(d)
                                      Fill("2", 1, String.Join(vbCrLf, Enumerable.Repeat("M01", 11)))(d)
                                      DirectCast(d, FormDeepSet).btnCancel.PerformClick()
                                  End Sub)
            Assert.Equal({"１回の切込み深さが０か、マイナス値が入っています。", "挿入する行は 10 行までです。"}, Modal.Messages(seen))
            Modal.Run(Sub() f.Close())
        End Using
        Assert.Equal({2.0, 1.0, 0, 0, 0}, {DepthPich, Zup, ZUpFlag, DwellFlag, ListCount})
    End Sub

End Class
