Public Class Form1


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim exam As New CheckingUpdate
        ' The literal is passed through a temporary, so the closeExe result is lost.
        exam.UpdateChking(True)


    End Sub
End Class
