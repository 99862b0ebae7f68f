Imports System.Reflection

''' <summary>
''' Answers the modal windows that a test's action opens, so that no run hangs. Message boxes
''' are recorded with their text and answered with MessageAnswer; every other modal window is
''' recorded and handed to the next of the answers given to Run, or closed when none is left.
''' </summary>
Public Module Modal

    Public Class Seen
        Public Window As Form
        ' The message of a message box, or the caption of any other window.
        Public Text As String
        Public IsMessage As Boolean
    End Class

    Public MessageAnswer As DialogResult = DialogResult.OK
    Private Answers As New Queue(Of Action(Of Form))
    Private Handled As New HashSet(Of Form)
    Private Shown As New List(Of Seen)

    ''' <summary>Runs action and gives back the modal windows it opened, in order.</summary>
    Public Function Run(ByVal action As Action, ByVal ParamArray answer() As Action(Of Form)) As List(Of Seen)
        Shown = New List(Of Seen)
        Answers = New Queue(Of Action(Of Form))(answer)
        Handled = New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick, AddressOf Tick
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
            MessageAnswer = DialogResult.OK
        End Try
        Return Shown
    End Function

    ''' <summary>The texts of the message boxes among seen.</summary>
    Public Function Messages(ByVal seen As List(Of Seen)) As List(Of String)
        Return seen.Where(Function(s) s.IsMessage).Select(Function(s) s.Text).ToList()
    End Function

    ''' <summary>
    ''' An answer that types path into a file dialog's file name box and clicks its Open/Save
    ''' button. (Mono's FileName property keeps only the name, so the box is typed into.)
    ''' </summary>
    Public Function ChooseFile(ByVal dialog As FileDialog, ByVal path As String) As Action(Of Form)
        Return Sub(d)
                   Dim box = GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance)
                   CType(box.GetValue(dialog), ComboBox).Text = path
                   CType(d.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ''' <summary>An answer that picks path in a folder dialog.</summary>
    Public Function ChooseFolder(ByVal dialog As FolderBrowserDialog, ByVal path As String) As Action(Of Form)
        Return Sub(d)
                   dialog.SelectedPath = path
                   d.DialogResult = DialogResult.OK
               End Sub
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A common dialog keeps its window between showings: it is answered again once hidden.
        Handled.RemoveWhere(Function(h) Not h.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Handled.Contains(f) Then Continue For
            Handled.Add(f)
            Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If field IsNot Nothing Then
                Shown.Add(New Seen With {.Window = f, .Text = CStr(field.GetValue(f)), .IsMessage = True})
                f.DialogResult = MessageAnswer
            Else
                Shown.Add(New Seen With {.Window = f, .Text = f.Text})
                ' The answer runs after this tick, so that the windows it opens are answered too.
                If Answers.Count > 0 Then
                    f.BeginInvoke(Answers.Dequeue(), f)
                Else
                    f.BeginInvoke(New Action(AddressOf f.Close))
                End If
            End If
        Next
    End Sub

End Module
