''' <summary>
''' Shows the run time GetNcTime estimated: cutting, rapid and total, as hours:minutes:seconds.
''' Made before GetNcTime runs, so it reads DispModule's results on Load.
''' </summary>
Public Class FormNcTime

    Private Sub FormNcTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "Machining Time"
            Label1.Text = "File Name"
            Label2.Text = "Cutting Time"
            Label3.Text = "Rapid Time"
            Label4.Text = "Total Time"
            btnOK.Text = "CLOSE"
        End If
        LblCut.Text = HMS(CutTime)
        LblRapid.Text = HMS(RapidTime)
        LblTotal.Text = HMS(CutTime + RapidTime)
    End Sub

    ''' <summary>Minutes as h:mm:ss.</summary>
    Private Function HMS(ByVal minutes As Double) As String
        Dim s As Long = CLng(Math.Round(minutes * 60))
        Return (s \ 3600) & ":" & Format((s \ 60) Mod 60, "00") & ":" & Format(s Mod 60, "00")
    End Function

End Class
