Imports System.Windows.Forms

''' <summary>
''' Acts as the user on the modal windows a call opens: each new window goes once to the test's
''' step, run from that window's message loop (so the step may open another), and no dialog is
''' left waiting.
''' </summary>
Public Module DialogDriver
    Public Sub RunWithUser(ByVal action As Action, ByVal onWindow As Action(Of Form))
        Dim timer As New Timer() With {.Interval = 100}
        Dim handled As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        AddHandler timer.Tick, Sub()
                                   If Application.OpenForms.Count = 0 Then Return
                                   Dim form As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   If handled.Add(form) Then form.BeginInvoke(New Action(Sub()
                                                                                             Try
                                                                                                 onWindow(form)
                                                                                             Catch ex As Exception
                                                                                                 failure = ex
                                                                                                 form.Close()
                                                                                             End Try
                                                                                         End Sub))
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("The user's step failed", failure)
    End Sub

    Public Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Answers a message box (Mono's own form), returning its text, or Nothing for other windows.</summary>
    Public Function CloseMessageBox(ByVal form As Form, Optional ByVal answer As DialogResult = DialogResult.OK) As String
        If Not form.GetType().Name.Contains("MessageBox") Then Return Nothing
        form.DialogResult = answer
        Return CStr(form.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form))
    End Function
End Module
