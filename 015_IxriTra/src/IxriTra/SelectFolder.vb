' Shows a folder-picking dialog that starts with the given path; browsing replaces the text only
' when the browser returns OK, and the other two buttons close the form with a result.
Namespace IxriTra
Public Class SelectFolder

    Dim _selectFolder As String

    Public Sub New(ByVal selectFolder As String)
        InitializeComponent()
        _selectFolder = selectFolder
        Me.C1TextBox1.Text = _selectFolder
    End Sub

    Private Sub C1Button1_Click(sender As Object, e As EventArgs) Handles C1Button1.Click
        If Me.FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            Me.C1TextBox1.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub C1Button2_Click(sender As Object, e As EventArgs) Handles C1Button2.Click
        ' Setting DialogResult closes a modally shown form.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub C1Button3_Click(sender As Object, e As EventArgs) Handles C1Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
End Namespace
