''' <summary>
''' "New Information": shows the page at the main window's link address.
''' </summary>
Public Class FormWeb

    Private Sub FormWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English = True Then
            Me.Text = "New Information"
        End If
        WebBrowser1.Navigate(My.Forms.FormMain.LinkLabel1.Text)
    End Sub

End Class
