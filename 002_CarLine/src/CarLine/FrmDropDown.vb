Namespace CarLine
''' <summary>
''' Lists the MCP coordinate systems found in the draft (ModCommon.colMCPCoorSys) below the
''' caller's text box. Choosing one (double click or Enter) sets Value, raises Change and closes;
''' closing otherwise leaves CancelCoordinateFile True.
''' </summary>
Public Class FrmDropDown
    Inherits System.Windows.Forms.Form

    Public Event Change()

    Private ReadOnly lstCoordinate As New ListBox()

    Public thisLocation As Point
    Public Value As String = ""
    Public CancelCoordinateFile As Boolean = True

    Public Sub New()
        FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        Text = "MCP Coordinate System"
        Size = New Size(400, 200)
        lstCoordinate.Dock = DockStyle.Fill
        lstCoordinate.Name = "lstCoordinate"
        Controls.Add(lstCoordinate)
        AddHandler lstCoordinate.DoubleClick, AddressOf Choose
        AddHandler lstCoordinate.KeyDown, Sub(sender, e)
                                              If e.KeyCode = Keys.Enter Then Choose(sender, e)
                                              If e.KeyCode = Keys.Escape Then Close()
                                          End Sub
    End Sub

    Private Sub FrmDropDown_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Location = thisLocation
        CancelCoordinateFile = True
        lstCoordinate.Items.Clear()
        If ModCommon.colMCPCoorSys Is Nothing Then Return
        ' Same text as FrmMain shows for a single system: "name (/part)".
        For Each seCoorSys As Object In ModCommon.colMCPCoorSys
            lstCoordinate.Items.Add(seCoorSys.Name & " (/" & seCoorSys.Parent.Name & ")")
        Next
    End Sub

    Private Sub Choose(ByVal sender As Object, ByVal e As EventArgs)
        If lstCoordinate.SelectedItem Is Nothing Then Return
        Value = CStr(lstCoordinate.SelectedItem)
        CancelCoordinateFile = False
        RaiseEvent Change()
        Close()
    End Sub
End Class
End Namespace
