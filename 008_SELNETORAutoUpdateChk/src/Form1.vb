''' <summary>
''' Runs the server update check each time this form loads.
''' </summary>
Public Class Form1


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim checker As New CheckingUpdate
        checker.UpdateChking(True)


    End Sub
End Class
