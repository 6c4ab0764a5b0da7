Imports System.Reflection
Imports System.Windows.Forms
Imports TextBox = System.Windows.Forms.TextBox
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
        ' A part with a 1D MCP, as CreateMCP leaves it: one final system, named by its values,
        ' with its "MCP" set.
        Dim final As CoordinateSystem = part.CoordinateSystems.Add(0.1, 0.05, 0.02, 0, 0, 0, False)
        final.Name = "1D_T:100,L:50,H:20 [MCP]"
        MarkMcp(final, 0)
        draft.AddView("Front", part)
        app.Documents.Add(part)
        app.Documents.Add(draft)
        Common("objApp", ComProxy.Wrap(app))
        Dim forms As Object = carLine.GetType("My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        form = CType(forms.GetType().GetProperty("FrmMain").GetValue(forms), Form)
    End Sub

    ''' <summary>The "MCP" set of the MCP's final system (the Index-th stage), with the MCP's values.</summary>
    Private Shared Sub MarkMcp(ByVal final As CoordinateSystem, ByVal index As Integer)
        Dim mcp As AttributeSet = final.AttributeSets.Add("MCP")
        mcp.Add("T", 5).Value = 100.0
        mcp.Add("L", 5).Value = 50.0
        mcp.Add("H", 5).Value = 20.0
        mcp.Add("Index", 2).Value = index
        mcp.Add("MCP", 11).Value = True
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
        Run("SettingCarLineOption")
        Run("SaveOptionINI")
        Dim saved As New Xml.XmlDocument()
        saved.Load(optionFile)
        Assert.Equal("0.0005", saved.SelectSingleNode("//optionset[@name='Line']/option[@name='LineWidth']/@value").InnerText)
        Assert.Equal(CStr(&H800080), saved.SelectSingleNode("//optionset[@name='Line']/option[@name='LineColor']/@value").InnerText)

        ' Leaving the decimals box empty sets the least number of decimals.
        Dim figures As TextBox = CType(form.GetType().GetProperty("txtSignificantFigures", Flags).GetValue(form), TextBox)
        Dim message As String = Nothing
        figures.Text = ""
        RunWithUser(Sub() Run("txtSignificantFigures_Leave", figures, EventArgs.Empty), Sub(window) message = CloseMessageBox(window))
        Assert.Equal("소수점 자릿수 최소값은 6 입니다.", message)
        Assert.Equal("6", figures.Text)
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
        Assert.Equal("1D_T:100,L:50,H:20 [MCP] (/Bracket.par)", chosen.Text)

        chosen.Text = ""
        Dim dropDown As CheckBox = Ctl(Of CheckBox)("CB_DropDownItem")
        dropDown.Checked = True
        RunWithUser(Sub() Run("CB_DropDownItem_Click", dropDown, EventArgs.Empty),
                    Sub(window)
                        If TypeOf window IsNot CarLine.FrmDropDown Then Return
                        Dim list As ListBox = Find(Of ListBox)(window, "lstCoordinate")
                        list.SelectedIndex = 0
                        window.GetType().GetMethod("Choose", Flags).Invoke(window, New Object() {list, EventArgs.Empty})
                    End Sub)
        Assert.Equal("1D_T:100,L:50,H:20 [MCP] (/Bracket.par)", chosen.Text)
        Assert.False(dropDown.Checked)
    End Sub
    ''' <summary>Starts CarLine's command and clicks a line of the front view, as the user draws car lines.</summary>
    Private Function DrawCarLines(Optional ByVal index As Integer = 1) As DrawingView
        Run("GetOptionSet")
        Run("InitOption")
        Run("SECommandStart", False)
        Dim view As DrawingView = CType(draft.ActiveSheet.DrawingViews.Item(index), DrawingView)
        Session.Current.RunningCommand.Mouse.Click(0.25, 0.2, New Reference(New DVLine2d(0.2, 0.2, 0.3, 0.2) With {.DrawingView = view}, view))
        Return view
    End Function

    <Fact>
    Public Sub ClickingAViewDrawsCarLinesAlongTheMcpAxes()
        Dim view As DrawingView = DrawCarLines()
        Assert.Equal("CarLine을 생성할 DrawingView를 선택하십시오.", Ctl(Of Label)("lb_Notice").Text)
        ' The view looks along Y: the T (X) and H (Z) axes through the MCP origin become lines,
        ' the L axis a point, which gets none.
        Dim lines As List(Of Line2d) = view.Sheet.Lines2d.Cast(Of Line2d)().ToList()
        Assert.Equal(2, lines.Count)
        Dim tLine As Line2d = lines.Single(Function(l) Math.Abs(l.Y1 - 0.17) < 0.000001 AndAlso Math.Abs(l.Y2 - 0.17) < 0.000001)
        Dim hLine As Line2d = lines.Single(Function(l) Math.Abs(l.X1 - 0.3) < 0.000001 AndAlso Math.Abs(l.X2 - 0.3) < 0.000001)
        Assert.True(tLine.X1 < 0.3 AndAlso tLine.X2 > 0.3)
        Assert.Equal(255, tLine.Style.LinearColor)
        Assert.Equal(New Object() {"1", 100.0, "3", 20.0}, Values(tLine, "Axis", "Location", "RefAxis", "RefLocation"))
        Assert.Equal(New Object() {"3", 20.0, "1", 100.0}, Values(hLine, "Axis", "Location", "RefAxis", "RefLocation"))
    End Sub

    <Fact>
    Public Sub OffsetMovesOrCopiesACarLineByTheChosenDistance()
        Dim view As DrawingView = DrawCarLines()
        Dim tLine As Line2d = view.Sheet.Lines2d.Cast(Of Line2d)().Single(Function(l) Math.Abs(l.Y1 - 0.17) < 0.000001)
        Run("PB_Offset_Click", Nothing, EventArgs.Empty)
        Ctl(Of ComboBox)("cboOffset").Text = "10"
        Dim mouse As Mouse = Session.Current.RunningCommand.Mouse
        ' Move: pick the T line, then click above it; the line moves 10 mm up, its offset recorded.
        Ctl(Of CheckBox)("cmdOffset1").Checked = True
        mouse.Click(0.3, 0.17, New Reference(tLine, view))
        mouse.Click(0.3, 0.5, Nothing)
        Assert.Equal(2, view.Sheet.Lines2d.Count)
        Assert.Equal(0.18, tLine.Y1, 9)
        Assert.Equal(New Object() {"1", 100.0, 10.0}, Values(tLine, "Axis", "Location", "Offset"))
        ' Copy: the same again leaves the line and adds one 10 mm further up.
        Ctl(Of CheckBox)("cmdOffset1").Checked = False
        Ctl(Of CheckBox)("cmdOffset2").Checked = True
        mouse.Click(0.3, 0.18, New Reference(tLine, view))
        mouse.Click(0.3, 0.5, Nothing)
        Dim lines As List(Of Line2d) = view.Sheet.Lines2d.Cast(Of Line2d)().ToList()
        Assert.Equal(3, lines.Count)
        Assert.Equal(0.18, tLine.Y1, 9)
        Dim copy As Line2d = lines.Single(Function(l) Math.Abs(l.Y1 - 0.19) < 0.000001 AndAlso Math.Abs(l.Y2 - 0.19) < 0.000001)
        Assert.Equal(New Object() {"1", 100.0, 20.0}, Values(copy, "Axis", "Location", "Offset"))

        ' Moving a line without MCP data moves it too, and leaves no copy behind.
        Dim plain As Line2d = view.Sheet.Lines2d.AddBy2Points(0.1, 0.3, 0.4, 0.3)
        Ctl(Of CheckBox)("cmdOffset2").Checked = False
        Ctl(Of CheckBox)("cmdOffset1").Checked = True
        mouse.Click(0.2, 0.3, New Reference(plain, view))
        mouse.Click(0.2, 0.5, Nothing)
        Assert.Equal(4, view.Sheet.Lines2d.Count)
        Assert.Equal(New Double() {0.31, 0.31}, New Double() {plain.Y1, plain.Y2}.Select(Function(v) Math.Round(v, 9)))
    End Sub

    <Fact>
    Public Sub OnlyLinesOnOneStraightLineAreCollinear()
        Run("GetOptionSet")
        Dim lines As Lines2d = draft.ActiveSheet.Lines2d
        Dim source As Line2d = lines.AddBy2Points(0, 0.1, 0.1, 0.2)
        Dim askComLinear As MethodInfo = carLine.GetType("CarLine.modDrawCarline").GetMethod("AskComLinear", Flags)
        Dim collinear = Function(a As Line2d, b As Line2d) CBool(askComLinear.Invoke(Nothing, {ComProxy.Wrap(a), ComProxy.Wrap(b)}))
        Assert.True(collinear(source, lines.AddBy2Points(0.2, 0.3, 0.3, 0.4)))
        ' Parallel, nearer the X axis.
        Assert.False(collinear(source, lines.AddBy2Points(0, 0.05, 0.1, 0.15)))
        ' Vertical lines: the same X, and mirrored about X = 0.
        Dim vertical As Line2d = lines.AddBy2Points(0.1, 0, 0.1, 0.1)
        Assert.True(collinear(vertical, lines.AddBy2Points(0.1, 0.2, 0.1, 0.3)))
        Assert.False(collinear(vertical, lines.AddBy2Points(-0.1, 0, -0.1, 0.1)))
    End Sub

    <Fact>
    Public Sub AnMcpWithBothOffsetsIsAThreeDOffsetProcess()
        Dim model As New PartDocument("Offsets.par")
        Dim systems As CoordinateSystems = model.CoordinateSystems
        Dim stage As CoordinateSystem = systems.Add(0.1, 0.05, 0.02, 0, 0, 0, False)
        stage.Name = "1D"
        For Each s In {New Object() {"2D", 0, 0, Math.PI / 6}, New Object() {"2D_Offset", 0.01, 0, 0}, New Object() {"3D", 0, 0, Math.PI / 4}, New Object() {"3D_Offset", 0, 0.015, 0}}
            stage = systems.AddRelativeToCoordinateSystem(stage, Nothing, Nothing, s(1), s(2), 0, 0, s(3), 0)
            stage.Name = CStr(s(0))
        Next
        carLine.GetType("CarLine.modDrawCarline").GetMethod("getMCPInfo", Flags).Invoke(Nothing, {ComProxy.Wrap(model), False})
        Dim info As Object = Common("MCPCoorInfo")
        Assert.Equal("D3_Offseted_D2_Offseted", info.Process.ToString())
        Assert.Equal("D3", info.Dimension.ToString())
        Assert.Equal(New Double() {10, 15}, New Double() {info.OffsetDistance1, info.OffsetDistance2}.Select(Function(v) Math.Round(v, 9)))
    End Sub

    <Fact>
    Public Sub AViewOfAModelWithoutMcpSystemsSaysSo()
        Run("GetOptionSet")
        Run("InitOption")
        Run("SECommandStart", False)
        ' The chosen MCP is renamed away before the view is clicked.
        CType(part.CoordinateSystems.Item(1), CoordinateSystem).Name = "Bolt"
        Dim view As DrawingView = CType(draft.ActiveSheet.DrawingViews.Item(1), DrawingView)
        Dim message As String = Nothing
        RunWithUser(Sub() Session.Current.RunningCommand.Mouse.Click(0.25, 0.2, New Reference(New DVLine2d(0.2, 0.2, 0.3, 0.2) With {.DrawingView = view}, view)),
                    Sub(window) message = CloseMessageBox(window))
        Assert.StartsWith("기준 좌표계가 선택되지 않았거나", message)
        Assert.Equal(0, view.Sheet.Lines2d.Count)
    End Sub

    <Fact>
    Public Sub ExtendStretchesACarLineBetweenTwoClickedPoints()
        Dim view As DrawingView = DrawCarLines()
        Dim tLine As Line2d = view.Sheet.Lines2d.Cast(Of Line2d)().Single(Function(l) Math.Abs(l.Y1 - 0.17) < 0.000001)
        Run("PB_Extend_Click", Nothing, EventArgs.Empty)
        Dim mouse As Mouse = Session.Current.RunningCommand.Mouse
        ' Pick the line, then its new ends: the line runs between the points' projections on it.
        mouse.Click(0.3, 0.17, New Reference(tLine, view))
        mouse.Click(0.05, 0.2, Nothing)
        mouse.Click(0.55, 0.16, Nothing)
        Assert.Equal(New Double() {0.05, 0.17, 0.55, 0.17}, New Double() {tLine.X1, tLine.Y1, tLine.X2, tLine.Y2}.Select(Function(v) Math.Round(v, 9)))

        ' With the length limit the last pick is the line itself: it grows by the limits typed,
        ' 10 mm on the left and 20 mm on the right.
        Ctl(Of CheckBox)("cboExtendLenLimit").Checked = True
        Ctl(Of TextBox)("tb_V_Left").Text = "10"
        Ctl(Of TextBox)("tb_V_Right").Text = "20"
        mouse.Click(0.3, 0.17, New Reference(tLine, view))
        mouse.Click(0.3, 0.17, Nothing)
        mouse.Click(0.3, 0.17, New Reference(tLine, view))
        Assert.Equal(New Double() {0.04, 0.17, 0.57, 0.17}, New Double() {tLine.X1, tLine.Y1, tLine.X2, tLine.Y2}.Select(Function(v) Math.Round(v, 9)))
        Assert.False(Ctl(Of CheckBox)("cboExtendLenLimit").Checked)
    End Sub

    <Fact>
    Public Sub BalloonOnACarLine()
        ' A 2D MCP (the 1D system turned 30 degrees about L) seen in two views: the 2D system's
        ' lines are measured from the 1D ones, so their balloons are REF balloons.
        Dim oneD As CoordinateSystem = CType(part.CoordinateSystems.Item(1), CoordinateSystem)
        oneD.Name = "1D_T:100,L:50,H:20"
        CType(CType(oneD.AttributeSets.Item("MCP"), AttributeSet).Item("MCP"), SolidEdge.StandIn.Attribute).Value = False
        Dim twoD As CoordinateSystem = part.CoordinateSystems.AddRelativeToCoordinateSystem(oneD, Nothing, Nothing, 0, 0, 0, 0, Math.PI / 6, 0)
        twoD.Name = "2D_AngleL:30 [MCP]"
        MarkMcp(twoD, 1)
        Dim other As DrawingView = DrawCarLines(draft.AddView("Front 2", part).Index)
        Dim view As DrawingView = DrawCarLines()
        Dim tLine As Line2d = view.Sheet.Lines2d.Cast(Of Line2d)().Single(Function(l) Math.Abs(l.Y1 - 0.17) < 0.000001 AndAlso Math.Abs(l.Y2 - 0.17) < 0.000001)
        Run("PB_Balloon_Click", Nothing, EventArgs.Empty)
        Dim mouse As Mouse = Session.Current.RunningCommand.Mouse
        ' Click the T line near its right end: a balloon beyond that end names where the line lies (H 20),
        ' and the base line gets its "0 / H" label.
        mouse.Click(0.35, 0.17, New Reference(tLine, view))
        Assert.Equal("Balloon을 생성할 Car Line을 선택하십시오.", Ctl(Of Label)("lb_Notice").Text)
        Assert.Equal(New String() {"20", "H", "0 / H"}, Texts(view, 0))
        Dim circle As Circle2d = view.Sheet.Circles2d.Cast(Of Circle2d)().Single()
        Assert.Equal(0.17, circle.Y, 9)
        Assert.True(circle.X > Math.Max(tLine.X1, tLine.X2))

        ' Moved 10 mm up, the line lies at H 30.
        Run("PB_Offset_Click", Nothing, EventArgs.Empty)
        Ctl(Of ComboBox)("cboOffset").Text = "10"
        Ctl(Of CheckBox)("cmdOffset1").Checked = True
        mouse = Session.Current.RunningCommand.Mouse
        mouse.Click(0.3, 0.17, New Reference(tLine, view))
        mouse.Click(0.3, 0.5, Nothing)
        Run("PB_Balloon_Click", Nothing, EventArgs.Empty)
        mouse = Session.Current.RunningCommand.Mouse
        mouse.Click(0.35, 0.18, New Reference(tLine, view))
        Assert.Equal(New String() {"30", "H", "0 / H"}, Texts(view, 3))

        ' The 2D system's T line gets the first REF number; the same line in the other view finds it.
        Dim refLine As Line2d = view.Sheet.Lines2d.Cast(Of Line2d)().First(Function(l) Values(l, "Axis", "BaseLine").SequenceEqual({"1", False}))
        mouse.Click(refLine.X2, refLine.Y2, New Reference(refLine, view))
        Assert.Equal(New String() {"0", "REF1"}, Texts(view, 6))
        Dim sameLine As Line2d = other.Sheet.Lines2d.Cast(Of Line2d)().First(Function(l) Values(l, "Axis", "BaseLine").SequenceEqual({"1", False}))
        mouse.Click(sameLine.X2, sameLine.Y2, New Reference(sameLine, other))
        Assert.Equal(New String() {"0", "REF1"}, Texts(other, 0))
    End Sub

    Private Shared Function Texts(ByVal view As DrawingView, ByVal skip As Integer) As String()
        Return view.Sheet.TextBoxes.Cast(Of SolidEdge.StandIn.TextBox)().Skip(skip).Select(Function(t) t.Text).ToArray()
    End Function

    Private Shared Function Values(ByVal line As Line2d, ParamArray names As String()) As Object()
        Dim mcp As AttributeSet = CType(line.AttributeSets.Item("MCP"), AttributeSet)
        Return names.Select(Function(n) CType(mcp.Item(n), SolidEdge.StandIn.Attribute).Value).ToArray()
    End Function
End Class
