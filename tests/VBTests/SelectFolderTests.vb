Imports System.Windows.Forms
Imports Xunit

Public Class SelectFolderTests

    ''' <summary>Opens the dialog on a folder; in it, browses (answering the browser) and presses one of its buttons.</summary>
    Private Function Pick(ByVal browsed As String, ByVal browserAnswer As DialogResult, ByVal button As String, ByRef folder As String) As DialogResult
        Dim dialog As New IxriTra.SelectFolder("/tmp/start")
        Dim result As DialogResult
        ' The second action handles the forms shown while the dialog runs: the folder dialog is
        ' driven through its buttons, and any other form is answered with browserAnswer.
        RunWithUser(Sub() result = dialog.ShowDialog(),
                    Sub(form)
                        If form Is dialog Then
                            ' The folder the user goes to in the browser.
                            Dim browser = DirectCast(dialog.GetType().GetField("_FolderBrowserDialog1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog), FolderBrowserDialog)
                            ' The browser's path is set before C1Button1 is clicked, so the browse
                            ' comes back with this folder when the browser answers OK.
                            browser.SelectedPath = browsed
                            Find(Of Button)(form, "C1Button1").PerformClick()
                            ' The given button then closes the dialog, and its result is what
                            ' ShowDialog returns.
                            Find(Of Button)(form, button).PerformClick()
                        Else
                            form.DialogResult = browserAnswer
                        End If
                    End Sub)
        ' The text box is read after the dialog has closed, and it holds the folder the dialog
        ' settled on.
        folder = Find(Of TextBox)(dialog, "C1TextBox1").Text
        Return result
    End Function

    <Fact>
    Public Sub TakesTheBrowsedFolderOnOkAndKeepsTheOldOneWhenBrowsingIsCancelled()
        Dim folder As String = Nothing
        Assert.Equal(DialogResult.OK, Pick("/tmp", DialogResult.OK, "C1Button2", folder))
        Assert.Equal("/tmp", folder)
        Assert.Equal(DialogResult.Cancel, Pick("/tmp", DialogResult.Cancel, "C1Button3", folder))
        ' Cancelling the browser leaves the text box at the folder the dialog was opened on.
        Assert.Equal("/tmp/start", folder)
    End Sub
End Class
