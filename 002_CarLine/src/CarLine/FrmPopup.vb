Namespace CarLine
''' <summary>
''' The wait notice shown while CarLine scans the draft: a borderless window with one message.
''' </summary>
Public Class FrmPopup
    Inherits System.Windows.Forms.Form

    Private ReadOnly lblNotice As New Label()

    Public Sub New()
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(320, 90)
        lblNotice.Dock = DockStyle.Fill
        lblNotice.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(lblNotice)
    End Sub

    Public WriteOnly Property SetNoticeValue() As String
        Set(ByVal value As String)
            lblNotice.Text = value
        End Set
    End Property

    ''' <summary>Brings the notice up to date on screen while the caller keeps working.</summary>
    Public Sub ShowForm()
        If Not Visible Then Show()
        Refresh()
        Application.DoEvents()
    End Sub
End Class
End Namespace
