Imports System.Reflection
Imports System.Windows.Forms
Imports SolidEdge.StandIn
Imports Xunit

''' <summary>
''' CarLine behind its licence check and attach (FrmMain_Load ends the process without a licence):
''' ModCommon holds the stand-in session as IsValid_SE_Document would leave it, and FrmMain's
''' default instance, the one the program shows and ModCommon uses, is driven through its handlers.
''' </summary>
Public Class CarLineTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private ReadOnly carLine As Assembly = GetType(CarLine.FrmPopup).Assembly
    Private ReadOnly optionFile As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "CarLine.opt")
    Private ReadOnly part As New PartDocument("Bracket.par")
    Private ReadOnly draft As New DraftDocument("Bracket.dft")
    Private ReadOnly form As Form

    Public Sub New()
        ' The program reads its options beside its start (the test host here).
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CarLine.opt"), optionFile, True)
        Dim app As ApplicationObject = Session.Restart()
        ' A part with an MCP chain: the 1D system named by its values, and the final system.
        part.CoordinateSystems.Add(0.1, 0.05, 0.02, 0, 0, 0, False).Name = "1D_T:100,L:50,H:20"
        Dim final As CoordinateSystem = part.CoordinateSystems.Add(0.1, 0.05, 0.02, 0, 0, 0, False)
        final.Name = "Bracket [MCP]"
        Dim mcp As AttributeSet = final.AttributeSets.Add("MCP")
        mcp.Add("T", 5).Value = 100.0
        mcp.Add("L", 5).Value = 50.0
        mcp.Add("H", 5).Value = 20.0
        draft.AddView("Front", part)
        app.Documents.Add(part)
        app.Documents.Add(draft)
        Common("objApp", ComProxy.Wrap(app))
        Dim forms As Object = carLine.GetType("My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        form = CType(forms.GetType().GetProperty("FrmMain").GetValue(forms), Form)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        IO.File.Delete(optionFile)
    End Sub

    Private Function Common(ByVal name As String, Optional ByVal value As Object = Nothing) As Object
        Dim field As FieldInfo = carLine.GetType("CarLine.ModCommon").GetField(name, Flags)
        If value IsNot Nothing Then field.SetValue(Nothing, value)
        Return field.GetValue(Nothing)
    End Function

    Private Function Run(ByVal method As String, ParamArray args As Object()) As Object
        Return form.GetType().GetMethod(method, Flags).Invoke(form, args)
    End Function

    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        Return Find(Of T)(form, name)
    End Function

    <Fact>
    Public Sub OptionsAreReadFromAndSavedBackToTheOptionFile()
        Run("GetOptionSet")
        Run("InitOption")
        Assert.Equal("0.25", Ctl(Of TextBox)("txtLineWidth").Text.Split(" "c)(0))
        Assert.Equal("Red", Ctl(Of ComboBox)("cboLineColor").Text)
        Assert.True(Ctl(Of CheckBox)("CB_1DCheck").Checked)

        ' The user picks from the colour list and types a width; closing saves them.
        Dim colour As ComboBox = Ctl(Of ComboBox)("cboLineColor")
        colour.SelectedIndex = colour.Items.IndexOf("DarkMegenta")
        Ctl(Of TextBox)("txtLineWidth").Text = "0.5"
        Run("SetingCarLineOption")
        Run("SaveOptionINI")
        Dim saved As New Xml.XmlDocument()
        saved.Load(optionFile)
        Assert.Equal("0.0005", saved.SelectSingleNode("//optionset[@name='Line']/option[@name='LineWidth']/@value").InnerText)
        Assert.Equal(CStr(&H800080), saved.SelectSingleNode("//optionset[@name='Line']/option[@name='LineColor']/@value").InnerText)
    End Sub

    <Fact>
    Public Sub StartingTheCommandFindsTheMcpSystemsAndTheDropDownChoosesOne()
        Run("GetOptionSet")
        Run("InitOption")
        ' Starting CarLine's command activates it; the scan runs on Activate.
        Run("SECommandStart", False)
        Dim systems As Collection = CType(Common("colMCPCoorSys"), Collection)
        Assert.Equal(1, systems.Count)
        Dim chosen As TextBox = Ctl(Of TextBox)("txtDropDown")
        Assert.Equal("Bracket [MCP] (/Bracket.par)", chosen.Text)

        chosen.Text = ""
        Dim dropDown As CheckBox = Ctl(Of CheckBox)("CB_DropDownItem")
        dropDown.Checked = True
        RunWithUser(Sub() Run("CB_DropDownItem_Click", dropDown, EventArgs.Empty),
                    Sub(window)
                        Dim list As ListBox = Find(Of ListBox)(window, "lstCoordinate")
                        list.SelectedIndex = 0
                        window.GetType().GetMethod("Choose", Flags).Invoke(window, New Object() {list, EventArgs.Empty})
                    End Sub)
        Assert.Equal("Bracket [MCP] (/Bracket.par)", chosen.Text)
        Assert.False(dropDown.Checked)
    End Sub
End Class
