' Shared helpers and state for a Solid Edge add-in that draws car lines and balloons on draft
' sheets. Attribute helpers read and write the "MCP" attribute set on 2D lines and part coordinate
' systems. GetAttrSet and GetAttr turn lookup errors into Nothing, GetAttrValue builds on
' GetAttrSet, and SetAttrValueWithAttrSets creates the set before SetAttrValue creates a typed
' attribute. Convert2d maps a 3D part point into a drawing view's sheet coordinates through the
' view's 2D coordinate system, Rotate3d and op_Multiply. Most geometry, styling and rounding read
' the module-wide MCPOptionSet, so it must be filled before those methods run.
Imports Microsoft.Win32
Imports SELNETOR.LED.EncryptDecrypt

Namespace CarLine
Module ModCommon

    ''' <summary>
    ''' Compares the T/L/H values stored in seParCoor's "MCP" set with the name of the first
    ''' coordinate system in seParCoors whose display name starts with "1D_". It does nothing when
    ''' the form checkbox is off, no such name exists, or the name already begins with the expected
    ''' prefix. Otherwise it asks the user whether to stop. Only the first "MCP" set found is
    ''' checked, because the loop exits after it.
    ''' </summary>
    Public Sub Check1DString(ByVal seParCoors As SolidEdgePart.CoordinateSystems, ByVal seParCoor As SolidEdgePart.CoordinateSystem)
        If FrmMain.CB_1DCheck.Checked = False Then Exit Sub

        Dim seParCoor1D As SolidEdgePart.CoordinateSystem
        Dim str1D As String = ""
        ' The COM collection is 1-based, and the first "1D_" name wins even if more exist.
        For Index As Integer = 1 To seParCoors.Count
            seParCoor1D = seParCoors.Item(Index)
            If seParCoor1D.DisplayName.StartsWith("1D_") Then
                str1D = seParCoor1D.DisplayName
                Exit For
            End If
        Next

        If str1D.Length = 0 Then Exit Sub

        Dim seParAttrSets As SolidEdgeFramework.AttributeSets = seParCoor.AttributeSets
        For index1 As Integer = 1 To seParAttrSets.Count
            If seParAttrSets.Item(index1).SetName = conAttrSetName Then
                Dim seParAttrSet As SolidEdgeFramework.AttributeSet = seParAttrSets.Item(index1)

                Dim ValueT As String = seParAttrSet.Item("T").Value.ToString
                Dim ValueL As String = seParAttrSet.Item("L").Value.ToString
                Dim ValueH As String = seParAttrSet.Item("H").Value.ToString

                ' A prefix match, so text after the values is allowed. With T=10, L=20 and H=5,
                ' the name "1D_T:10,L:20,H:5_A" passes, while "1D_T:10,L:20,H:6" reaches the
                ' prompt.
                If str1D.StartsWith("1D_" & "T:" & ValueT & ",L:" & ValueL & ",H:" & ValueH) Then Exit Sub

                Dim RtnVal As DialogResult = MessageBox.Show(seParCoor.Parent.Name & "의 MCP 정보에서 아래와 같은 정보가 확인 되었습니다." & vbCr & _
                                                             "CarLine 종료 후, 해당 3D로 이동하여 MCP 재생성을 권장합니다." & vbCr & _
                                                             "CarLine을 종료할까요?" & vbCr & _
                                                             "[예] CarLine 종료 후 3D 파일을 Open 합니다." & vbCr & _
                                                             "[아니오] 계속 진행합니다. " & vbCr & vbCr & _
                                                             "1D Coodinate명: " & str1D & vbCr & _
                                                             "실제 생성된 값 T:" & ValueT & ",L:" & ValueL & ",H:" & ValueH, "MCP 속성 확인", MessageBoxButtons.YesNo)

                ' On Yes, the part file that owns seParCoor is opened. Any open error is swallowed
                ' so that the End statement below still runs, and End stops the whole program at
                ' once.
                If RtnVal = DialogResult.Yes Then
                    Try
                        seParCoors.Application.Documents.Open(seParCoor.Parent.FullName)
                    Catch ex As Exception

                    End Try

                    End
                End If

                Exit For
            End If
        Next

    End Sub
    ''' <summary>
    ''' Returns True and fills DrawingView only when the graphic's immediate parent is a drawing
    ''' view. Otherwise the function keeps its default False, and the ByRef DrawingView is left as
    ''' the caller passed it. Graphic is late-bound, so any object with ImmediateParent.Type can be
    ''' passed.
    ''' </summary>
    Public Function IsDrawingViewObject(ByVal Graphic As Object, ByRef DrawingView As SolidEdgeDraft.DrawingView) As Boolean
        If Graphic Is Nothing Then Exit Function

        If Graphic.ImmediateParent.Type <> SolidEdgeConstants.ObjectType.igDrawingView Then Exit Function

        DrawingView = Graphic.ImmediateParent
        IsDrawingViewObject = True
    End Function

    ''' <summary>
    ''' Any error from the name lookup, such as a missing set, becomes Nothing, so callers test with
    ''' Is Nothing instead of catching.
    ''' </summary>
    Public Function GetAttrSet(ByVal AttrSets As SolidEdgeFramework.AttributeSets, ByVal AttrSetName As String) As SolidEdgeFramework.AttributeSet
        Try
            GetAttrSet = AttrSets.Item(AttrSetName)
        Catch ex As Exception
            GetAttrSet = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as GetAttrSet, applied to a single attribute inside one set.
    ''' </summary>
    Public Function GetAttr(ByVal AttrSet As SolidEdgeFramework.AttributeSet, ByVal AttrName As String) As SolidEdgeFramework.Attribute
        Try
            GetAttr = AttrSet.Item(AttrName)
        Catch ex As Exception
            GetAttr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads AttrName from the "MCP" set. On success the raw stored value is returned as is,
    ''' whatever rtn_type asks for. Only when a step throws, such as a missing set leaving AttrSet
    ''' Nothing or a missing attribute, does it fall back to a typed default. That default is then
    ''' converted by the Select at the end. For example, a missing "BaseLine" with rtn_type 3
    ''' returns False, and with rtn_type 4 it returns dirLeft.
    ''' </summary>
    Public Function GetAttrValue(ByVal AttrSets As SolidEdgeFramework.AttributeSets, ByVal AttrName As String, ByVal rtn_type As Integer, Optional ByVal DefaultValue As String = "")
        '변환방식 선언
        'rtn_type -1:원본형식, 0:정수형, 1:실수형, 2:문자형, 3:논리형, 4:기준면 방향 (CarLine.ZeroDirection)
        Dim rtn_Value As Object = Nothing
        Dim AttrSet As SolidEdgeFramework.AttributeSet
        Dim Attr As SolidEdgeFramework.Attribute

        Try
            '사용자 정의 GSD Attribute Set 반환
            AttrSet = GetAttrSet(AttrSets, conAttrSetName)

            '사용자 정의 GSD Attribute Set 내 해당 기준 축 속성 반환
            Attr = AttrSet.Item(AttrName)

            '원본 값 형식으로 변환
            GetAttrValue = Attr.Value

            If Attr Is Nothing Then
                rtn_Value = DefaultValue
            Else
                rtn_Value = GetAttrValue
            End If

            GetAttrValue = rtn_Value

            ' The success path leaves here, so the conversion Select below runs only after an
            ' exception.
            Exit Function
        Catch ex As Exception
            ' Defaults per type are 0, 0.0, "", False and dirLeft. For rtn_type -1 or any other
            ' value, rtn_Value stays Nothing.
            Select Case rtn_type
                Case 0 '정수형 반환
                    rtn_Value = 0
                Case 1 '실수형 반환
                    rtn_Value = 0
                Case 2 '문자형
                    rtn_Value = ""
                Case 3 '논리형
                    rtn_Value = False
                Case 4 '기준면 방향
                    rtn_Value = ZeroDirection.dirLeft
            End Select
        End Try

        Attr = Nothing
        AttrSet = Nothing

        '리턴 시킬 데이터 타입 지정
        Select Case rtn_type
            ' Because rtn_type -1 has no default above, a failed read with -1 returns -1 itself.
            Case -1
                GetAttrValue = -1
            Case 0
                GetAttrValue = CInt(rtn_Value)
            Case 1
                GetAttrValue = CDbl(rtn_Value)
            Case 2
                GetAttrValue = CStr(rtn_Value)
            Case 3
                GetAttrValue = CBool(rtn_Value)
            Case 4
                GetAttrValue = CType(rtn_Value, ZeroDirection)
        End Select

    End Function
    ''' <summary>
    ''' Keys accepted by SetAttrValueWithAttrSets. Each maps to an attribute with the same name in
    ''' the "MCP" set, and SetAttrValue fixes its storage type.
    ''' </summary>
    Enum AddAttrName
        Axis
        Location
        BaseLine

        Direction
        Offset
        CopyedLine

        RefAxis
        RefLocation
        RefBase
        RefText
    End Enum


    ''' <summary>
    ''' Makes sure the "MCP" set exists on AttrSets, whether the lookup throws or returns Nothing,
    ''' then writes the value through SetAttrValue. The set is created at most once, on first use.
    ''' </summary>
    Public Sub SetAttrValueWithAttrSets(ByVal AttrSets As SolidEdgeFramework.AttributeSets, ByVal AttrName As AddAttrName, ByVal Value As String)
        Dim AttrSet As SolidEdgeFramework.AttributeSet = Nothing

        Try

            '사용자 정의 GSD Attribute Set
            AttrSet = AttrSets.Item(conAttrSetName)

            If AttrSet Is Nothing Then
                AttrSet = AttrSets.Add(conAttrSetName)
            End If
        Catch ex As Exception
            AttrSet = AttrSets.Add(conAttrSetName)
        End Try

        SetAttrValue(AttrSet, AttrName, Value)
        AttrSet = Nothing
    End Sub


    ''' <summary>
    ''' Creates the attribute on first write with a fixed type. Axis, RefAxis and RefText are stored
    ''' as ANSI strings, Direction as an integer, BaseLine, CopyedLine and RefBase as booleans, and
    ''' Location, Offset and RefLocation as doubles. The string value from the caller is assigned to
    ''' that typed attribute.
    ''' </summary>
    Private Sub SetAttrValue(ByVal AttrSet As SolidEdgeFramework.AttributeSet, ByVal AttrName As AddAttrName, ByVal Value As Object)
        Dim Attr As SolidEdgeFramework.Attribute = Nothing

        '오류 대비 코드
        On Error Resume Next

        ' Under On Error Resume Next, a failed Item lookup leaves Attr as Nothing and execution
        ' carries on. That is what lets each "If Attr Is Nothing" branch add the attribute.
        Select Case AttrName
            Case AddAttrName.Axis '기준축 속성
                Attr = AttrSet.Item("Axis")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("Axis", SolidEdgeFramework.AttributeTypeConstants.seStringANSI)
            Case AddAttrName.Direction '방향 속성
                Attr = AttrSet.Item("Direction")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("Direction", SolidEdgeFramework.AttributeTypeConstants.seInteger)
            Case AddAttrName.BaseLine '기준선 속성
                Attr = AttrSet.Item("BaseLine")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("BaseLine", SolidEdgeFramework.AttributeTypeConstants.seBoolean)

            Case AddAttrName.Location '위치 값 속성
                Attr = AttrSet.Item("Location")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("Location", SolidEdgeFramework.AttributeTypeConstants.seDouble)

            Case AddAttrName.Offset '오프셋 값 속성
                Attr = AttrSet.Item("Offset")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("Offset", SolidEdgeFramework.AttributeTypeConstants.seDouble)
            Case AddAttrName.CopyedLine
                Attr = AttrSet.Item("CopyedLine")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("CopyedLine", SolidEdgeFramework.AttributeTypeConstants.seBoolean)
            Case AddAttrName.RefAxis
                Attr = AttrSet.Item("RefAxis")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("RefAxis", SolidEdgeFramework.AttributeTypeConstants.seStringANSI)
            Case AddAttrName.RefLocation
                Attr = AttrSet.Item("RefLocation")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("RefLocation", SolidEdgeFramework.AttributeTypeConstants.seDouble)
            Case AddAttrName.RefBase
                Attr = AttrSet.Item("RefBase")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("RefBase", SolidEdgeFramework.AttributeTypeConstants.seBoolean)
            Case AddAttrName.RefText
                Attr = AttrSet.Item("RefText")

                '속성 없으면 신규 생성
                If Attr Is Nothing Then Attr = AttrSet.Add("RefText", SolidEdgeFramework.AttributeTypeConstants.seStringANSI)
        End Select

        Attr.Value = Value
        Attr = Nothing
    End Sub

    ''' <summary>
    ''' Applies the option color and width through the late-bound Style object. It then clears the
    ''' dash name, and ignores the error when the style cannot be viewed as a GeometryStyle2d.
    ''' </summary>
    Public Sub setCarLineStyle(ByVal Graphic As Object)
        Graphic.Style.LinearColor = MCPOptionSet.LineColor
        Graphic.Style.Width = MCPOptionSet.LineWidth

        Try
            Dim GSytle As SolidEdgeFrameworkSupport.GeometryStyle2d = Graphic.style
            GSytle.DashName = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public conErrorBoxTitle As String = "CarLine" '사용자에게 보여줄 ErrorBox 타이틀
    Public BolCreated As Boolean = False
    Public objDftDoc As SolidEdgeDraft.DraftDocument = Nothing
    ''' <summary>
    ''' Module-wide handles shared by all callers. Nothing in this module sets them, and
    ''' SetTextBoxStyle reads objApp.Version.
    ''' </summary>
    Public objDoc As SolidEdgeDraft.DraftDocument = Nothing
    Public objApp As SolidEdgeFramework.Application
    Public objSheet As SolidEdgeDraft.Sheet
    Public objCoorSys3d As SolidEdgePart.CoordinateSystem
    Public objUOM As SolidEdgeFramework.UnitsOfMeasure

    ''' <summary>
    ''' Shared collection of MCP coordinate systems. This module only declares it.
    ''' </summary>
    Public colMCPCoorSys As Collection

    ''' <summary>
    ''' dirRight is implicitly 2. Since 0 is not a member, a field or return value that was never
    ''' assigned holds 0, which matches neither direction.
    ''' </summary>
    Enum ZeroDirection '기준선 기준 수평시 어느 방향에서 부터 값을 0 부터 시작 여부
        dirLeft = 1 '왼쪽(우향 값 증가)
        dirRight '오른쪽(좌향 값 증가)
    End Enum

    Enum AxisType
        Axis_None
        Axis_T
        Axis_L
        Axis_H
    End Enum

    ''' <summary>
    ''' Step codes held in ProcessStep and extend_ProcessStep. None is 8, which is where
    ''' extend_ProcessStep starts.
    ''' </summary>
    Enum ProcessID
        DrawCarLine = 0
        ExtendReady = 1
        OffsetReady = 2
        BalloonReady = 3
        ExtendProcess = 4
        ExtendCompleted = 5
        OffsetCompleted = 6
        BalloonCompleted = 7
        None = 8
    End Enum

    Enum DimensionType
        D1 = 0
        D2 = 1
        D3 = 2
    End Enum

    Enum MCP_Process
        D1 = 0
        D2 = 1
        D2_Offseted = 2
        D3_D2_Offseted = 3
        D3 = 4
        D3_Offseted = 5
        D3_Offseted_D2_Offseted = 6
    End Enum
    ''' <summary>
    ''' Per-balloon data. Direction uses ZeroDirection, so an unset value is 0.
    ''' </summary>
    Structure info_Balloon
        Dim Location As String
        Dim Axis As String
        Dim Angle As Double
        Dim Direction As ZeroDirection
        Dim Copyed As Boolean
        Dim Point() As Double
        Dim Reverse As Boolean
        Dim Size As Double
        Dim Base As Boolean
        Dim Scale As Double
        Dim Offset As Double
        Dim sheet As SolidEdgeDraft.Sheet
        Dim RefText As String

    End Structure
    ''' <summary>
    ''' SignifiantFigures is the number of decimal places passed to Math.Round in Convert2d,
    ''' GetZeroDirection and getDivsorLine2d. With 0, those round to whole numbers, but op_Multiply
    ''' skips its rounding. LineColor and LineWidth feed setCarLineStyle. The font fields and
    ''' AutoSize feed SetTextBoxStyle.
    ''' </summary>
    Structure OptionSet
        Dim SignifiantFigures As Integer
        Dim LengthFactor As Double
        Dim LineColor As Long
        Dim LineWidth As Double
        Dim MinLength As Double
        Dim SizeFactor As Double
        Dim FontType As String
        Dim AutoSize As Boolean
        Dim FontSize As Double
        Dim FontColor As Long
        Dim axisT As String
        Dim axisL As String
        Dim axisH As String
        Dim ChangeBalloonValue As Boolean
    End Structure

    Structure Info_MCPCoordinate
        Dim Dimension As DimensionType

        Dim Process As MCP_Process

        Dim T As Double
        Dim L As Double
        Dim h As Double

        Dim RotateAxis1 As AxisType
        Dim RotateAxis2 As AxisType

        Dim RotateAngle1 As Double
        Dim RotateAngle2 As Double

        Dim OffsetAxis1 As AxisType
        Dim OffsetAxis2 As AxisType
        Dim OffsetDistance1 As Double
        Dim OffsetDistance2 As Double

    End Structure

    ''' <summary>
    ''' Parallel arrays, meant to be read with a shared index.
    ''' </summary>
    Structure Info_CoorSys2d
        Dim HName() As String
        Dim VName() As String
        Dim HDir() As Integer
        Dim VDir() As Integer
        Dim ox() As Double
        Dim oy() As Double
    End Structure

    ''' <summary>
    ''' A 2D line together with its view, plus its start point (Sx, Sy) and end point (Ex, Ey).
    ''' </summary>
    Structure Info_Line2d
        Dim DrawingView As SolidEdgeDraft.DrawingView
        Dim Line2d As SolidEdgeFrameworkSupport.Line2d
        Dim Sx As Double
        Dim Sy As Double
        Dim Ex As Double
        Dim Ey As Double
    End Structure

    Public MCPCoorInfo As Info_MCPCoordinate
    Public MCPOptionSet As OptionSet

    Public m_frmMain As FrmMain
    Public pubInfoExtend As Info_Line2d
    Public ProcessStep As ProcessID
    ''' <summary>
    ''' Starts at None, unlike ProcessStep, which defaults to DrawCarLine (0).
    ''' </summary>
    Public extend_ProcessStep As ProcessID = ProcessID.None

    Public ProductKey As String = "XXXX-XXXX-XXXX-XXXX"

    Public ProductVer As Integer = 1 'COG VER

    ''' <summary>
    ''' Also used as the registry subkey name in GetEncryptDecrypt.
    ''' </summary>
    Public ProductTitle As String = "Smart2DJIGSymbol"

    ''' <summary>
    ''' Name of the attribute set that every helper here reads and writes. Changing it hides data
    ''' already stored under the old name.
    ''' </summary>
    Public Const conAttrSetName As String = "MCP"


    Public Const ProductTitle_Utility As String = "DORRINO_Utility"
    Public Const ProductVer_Utility As Integer = 1 'COG VER
    Public Const ProductKey_Utility As String = "XXXX-XXXX-XXXX-XXXX"


    Public Const PRODUCTSETUPPATH As String = "http://203.0.113.10/Products/Setups/"

    ''' <summary>
    ''' Strips UnitString from the control's text and trims it. It then warns, using the control's
    ''' ToolTipText, when the text is not numeric or is below zero, so 0 is accepted. Finally it
    ''' rewrites the text as a padded value plus the unit. For example, "12.5 mm" with unit "mm"
    ''' becomes "12.5", then "12.50", then "12.50 mm". Control is late-bound, and On Error Resume
    ''' Next lets any failing statement fall through.
    ''' </summary>
    Public Function checkNumericWithControl(ByRef Control As Object, ByVal UnitString As String, ByVal strFormat As String) As Boolean
        Dim err As String

        On Error Resume Next

        Dim txtValue As String = Trim(Replace(Control.Text, UnitString, ""))

        '입력 비정상 체크 제거
        If Not IsNumeric(txtValue) Then
            err = Control.ToolTipText & "의 값은 수치형 값으로만 입력 가능합니다."
            MsgBox(err, MsgBoxStyle.Information, conErrorBoxTitle)
            Control.SetFocus()
        Else
            If Val(txtValue) < 0 Then
                err = "0 보다 큰 값으로 입력 하십시오."
                MsgBox(err, MsgBoxStyle.Information, conErrorBoxTitle)
                Control.SetFocus()
            End If
        End If

        If txtValue < 0 Then Return False

        Dim dspValue As String = ""

        Control.Text = Format(txtValue, "{0:F2}") & " " & UnitString

        ' The text written by getDecimalFormat replaces the text set on the line above.
        dspValue = getDecimalFormat(txtValue)
        Control.Text = dspValue & " " & UnitString
        Control.Text = Trim(Control.Text)

        Return True
    End Function

    ''' <summary>
    ''' Pads to at least two decimals by text only, without rounding: "5" gives "5.00", "5.1" gives
    ''' "5.10", and "5.125" stays "5.125". A comma decimal separator is not recognized, so such text
    ''' gets ".00" appended.
    ''' </summary>
    Public Function getDecimalFormat(ByVal value As String) As String
        Dim valueAry As String() = value.Split(".")
        If valueAry.Length = 1 Then Return value & ".00"

        Dim decimalLength As Integer = valueAry(1).Length

        Select Case decimalLength
            Case 1
                Return value & "0"
            Case Else
                Return value
        End Select
    End Function

    ''' <summary>
    ''' Returns the first coordinate system of the late-bound Document whose name matches, or
    ''' Nothing. With isMatch the names must be equal; otherwise Name only has to appear inside the
    ''' system's name. Both tests ignore case.
    ''' </summary>
    Public Function getCoordinate(ByVal Document As Object, ByVal Name As String, ByVal isMatch As Boolean) As SolidEdgePart.CoordinateSystem
        Dim SEParCoor As SolidEdgePart.CoordinateSystem

        For Each SEParCoor In Document.CoordinateSystems
            If isMatch Then
                If UCase(SEParCoor.Name) = UCase(Name) Then Return SEParCoor
            Else
                If InStr(1, UCase(SEParCoor.Name), UCase(Name)) > 0 Then Return SEParCoor
            End If

            Application.DoEvents()
        Next


        Return Nothing
    End Function

    ''' <summary>
    ''' Maps a 3D point into sheet coordinates through the view's last 2D coordinate system. It
    ''' starts at that system's origin and adds, for each 2D axis, the 3D component named by the
    ''' axis times the axis direction times the view scale. For example, with origin (0.1, 0.2),
    ''' high axis "X" pointing (1,0), low axis "Y" pointing (0,1) and scale 0.5, the point (0.04,
    ''' 0.02, z) gives (0.12, 0.21). It returns False when the view has no 2D system.
    ''' </summary>
    Public Function Convert2d(ByVal DV As SolidEdgeDraft.DrawingView, ByVal LinkedCoordinateSystems As SolidEdgePart.CoordinateSystems, _
                              ByVal x3d As Double, ByVal y3d As Double, ByVal z3d As Double, _
                              ByRef x2d As Double, ByRef y2d As Double) As Boolean

        Dim tmp_vH As String = ""
        Dim tmp_vL As String = ""

        Dim DV_CS2d As SolidEdgeDraft.CoordinateSystem2d
        Dim vH_ox As Double, vH_oy As Double, vL_ox As Double, vL_oy As Double


        '표준 도면 뷰 좌표가 없다.
        If DV.CoordinateSystems2d.Count = 0 Then Exit Function

        '표준 설정된 도면뷰 좌표
        DV_CS2d = DV.CoordinateSystems2d.Item(DV.CoordinateSystems2d.Count)

        '좌표계 축에 대한 좌변환 필요 변수(기준축 혹은 방향축 길이 - 생성 후 설정 된 길이가 길어지거나 짧아진다.)
        DV_CS2d.GetAxisProperties(SolidEdgeDraft.CoordinateSystem2dAxisConstants.seCoordinateSystem2dAxisHigh, tmp_vH, vH_ox, vH_oy)
        ' The axis letter returned for each axis chooses which 3D component feeds it further down.
        ' A letter other than X, Y or Z adds nothing for that axis.
        DV_CS2d.GetAxisProperties(SolidEdgeDraft.CoordinateSystem2dAxisConstants.seCoordinateSystem2dAxisLow, tmp_vL, vL_ox, vL_oy)

        '원점정보로 이동
        DV_CS2d.GetOrigin(x2d, y2d)


        '3D 위치 변환 하지 않고 2D 변환 Origin 만 변환 - 2D 좌표계가 따로 있어서 SCS도 3D 좌표계로 Rotate 될 수 있기 때문
        Dim SEParCoor As SolidEdgePart.CoordinateSystem = Nothing

        Dim MTX(0 To 2) As Double
        Dim TMTX() As Double
        Dim o_x3d As Double, _
            o_y3d As Double, _
            o_z3d As Double
        Dim rx_3d As Double, _
            ry_3d As Double, _
            rz_3d As Double


        o_x3d = 0
        o_y3d = 0
        o_z3d = 0

        ' A default 2D system uses the 3D point unchanged. Otherwise the point is moved into the
        ' frame of the part coordinate system with the same name.
        If Not DV_CS2d.IsDefault Then
            For index As Integer = 1 To LinkedCoordinateSystems.Count
                '2d 좌표와 매칭되는 SCS 찾기
                If LinkedCoordinateSystems.Item(index).Name = DV_CS2d.Name Then
                    SEParCoor = LinkedCoordinateSystems.Item(index)
                    Exit For
                End If

                Application.DoEvents()
            Next

            ' When no system has a matching name, the function returns False while x2d and y2d
            ' already hold the 2D origin from GetOrigin.
            If SEParCoor Is Nothing Then Exit Function

            ' The rotation angles go straight to Math.Cos and Math.Sin in Rotate3d, so they are
            ' treated as radians.
            SEParCoor.GetOrientation(o_x3d, o_y3d, o_z3d, rx_3d, ry_3d, rz_3d)



            ' Makes the point relative to the coordinate system's origin before the rotations are
            ' undone.
            x3d = x3d - o_x3d
            y3d = y3d - o_y3d
            z3d = z3d - o_z3d


            ' Rotations are undone in Z, then Y, then X order, each with its angle negated.
            ' Because rotations do not commute, changing this order changes the result.
            If rz_3d <> 0 Then '3D 형상 좌표계 Z축 기준 회전 역 행렬 적용(도면 뷰 좌표계 X축)
                MTX(0) = x3d
                MTX(1) = y3d
                MTX(2) = z3d


                ' Rotate3d rounds each product cell to SignifiantFigures places, unless that
                ' setting is 0.
                Rotate3d(MTX, "Z", rz_3d * -1, TMTX, MCPOptionSet.SignifiantFigures)

                x3d = TMTX(0)
                y3d = TMTX(1)
                z3d = TMTX(2)
            End If

            If ry_3d <> 0 Then '3D 형상 좌표계 Y축 기준 회전 역 행렬 적용(도면 뷰 좌표계 X축)
                MTX(0) = x3d
                MTX(1) = y3d
                MTX(2) = z3d


                Rotate3d(MTX, "Y", ry_3d * -1, TMTX, MCPOptionSet.SignifiantFigures)

                x3d = TMTX(0)
                y3d = TMTX(1)
                z3d = TMTX(2)
            End If

            If rx_3d <> 0 Then '3D 형상 좌표계 X축 기준 회전 역 행렬 적용(도면 뷰 좌표계 X축)
                MTX(0) = x3d
                MTX(1) = y3d
                MTX(2) = z3d


                Rotate3d(MTX, "X", rx_3d * -1, TMTX, MCPOptionSet.SignifiantFigures)

                x3d = TMTX(0)
                y3d = TMTX(1)
                z3d = TMTX(2)
            End If
        End If

        Select Case tmp_vH
            Case "X" 'X축
                x2d = x2d + (vH_ox * x3d * DV.ScaleFactor)
                y2d = y2d + (vH_oy * x3d * DV.ScaleFactor)
            Case "Y" 'Y축
                x2d = x2d + (vH_ox * y3d * DV.ScaleFactor)
                y2d = y2d + (vH_oy * y3d * DV.ScaleFactor)
            Case "Z" 'Z축
                x2d = x2d + (vH_ox * z3d * DV.ScaleFactor)
                y2d = y2d + (vH_oy * z3d * DV.ScaleFactor)
        End Select

        Select Case tmp_vL
            Case "X" 'X축
                x2d = x2d + (vL_ox * x3d * DV.ScaleFactor)
                y2d = y2d + (vL_oy * x3d * DV.ScaleFactor)
            Case "Y" 'Y축
                x2d = x2d + (vL_ox * y3d * DV.ScaleFactor)
                y2d = y2d + (vL_oy * y3d * DV.ScaleFactor)
            Case "Z" 'Z축
                x2d = x2d + (vL_ox * z3d * DV.ScaleFactor)
                y2d = y2d + (vL_oy * z3d * DV.ScaleFactor)
        End Select

        ' Final rounding uses the same place count, so a setting of 0 snaps the result to whole
        ' sheet units.
        x2d = Math.Round(x2d, MCPOptionSet.SignifiantFigures)
        y2d = Math.Round(y2d, MCPOptionSet.SignifiantFigures)

        DV_CS2d = Nothing


        Convert2d = True
    End Function

    ''' <summary>
    ''' Multiplies the row vector [x, y, z, 1] by a 4x4 rotation matrix, so each result component is
    ''' the sum of P(k)*R(k, j). For example, axis "Z" with angle π/2 maps (1,0,0) to (0,1,0). An
    ''' axis other than "X", "Y" or "Z" leaves RMat all zero, so the result is (0,0,0).
    ''' </summary>
    Sub Rotate3d(ByRef OriginPoint() As Double, ByVal Axis As String, ByVal Angle As Double, ByRef TransformedPoint() As Double, ByVal SignificantFigure As Integer)
        Dim PMat(0 To 0, 0 To 3) As Double
        Dim multMat(0 To 0, 0 To 3) As Double
        Dim RMat(0 To 3, 0 To 3) As Double
        Dim ResultMat(0 To 3, 0 To 3) As Double

        '원점 좌표 행렬: 1 - 직각좌표계/1 - 원점 좌표
        PMat(0, 0) = OriginPoint(0)
        PMat(0, 1) = OriginPoint(1)
        PMat(0, 2) = OriginPoint(2)
        PMat(0, 3) = 1

        If Axis = "X" Then
            '회전 행렬:X축 회전 행렬(4 by 4)
            RMat(0, 0) = 1
            RMat(1, 1) = Math.Cos(Angle)
            RMat(1, 2) = Math.Sin(Angle)
            RMat(2, 1) = Math.Sin(Angle) * -1
            RMat(2, 2) = Math.Cos(Angle)
            RMat(3, 3) = 1
        ElseIf Axis = "Y" Then
            '회전 행렬:Y축 회전 행렬(4 by 4)
            RMat(0, 0) = Math.Cos(Angle)
            RMat(0, 2) = Math.Sin(Angle) * -1
            RMat(1, 1) = 1
            RMat(2, 0) = Math.Sin(Angle)
            RMat(2, 2) = Math.Cos(Angle)
            RMat(3, 3) = 1
        ElseIf Axis = "Z" Then
            '회전 행렬:Z축 회전 행렬(4 by 4)
            RMat(0, 0) = Math.Cos(Angle)
            RMat(0, 1) = Math.Sin(Angle)
            RMat(1, 0) = Math.Sin(Angle) * -1
            RMat(1, 1) = Math.Cos(Angle)
            RMat(2, 2) = 1
            RMat(3, 3) = 1
        End If

        '행렬 곱
        op_Multiply(PMat, RMat, ResultMat, SignificantFigure)

        '원점 좌표 1 - 회전 + 이동
        ReDim TransformedPoint(2)
        ' op_Multiply re-dimensions ResultMat to 1x4. Only the first three entries are read, and
        ' the fourth is the homogeneous 1.
        TransformedPoint(0) = ResultMat(0, 0)
        TransformedPoint(1) = ResultMat(0, 1)
        TransformedPoint(2) = ResultMat(0, 2)

    End Sub
    ''' <summary>
    ''' Standard triple-loop product. ReDim zeroes ResultMatrix, so each cell's sum starts at 0.
    ''' Rounding is applied once per cell, after its sum is complete. A 1x4 matrix times a 4x4
    ''' matrix gives a 1x4 result. When the inner sizes differ, error 1 is raised before anything is
    ''' computed.
    ''' </summary>
    Public Sub op_Multiply(ByRef Matrix1(,) As Double, ByRef Matrix2(,) As Double, ByRef ResultMatrix(,) As Double, Optional ByVal SignificantFigure As Integer = 0)
        Dim row As Integer, col As Integer, pos As Integer
        Dim errMsg As String

        '차수 확인
        If UBound(Matrix1, 2) <> UBound(Matrix2, 1) Then
            errMsg = "행렬의 차수가 서로 틀려 연산 할 수 없습니다."
            Err.Raise(1, , errMsg)
        End If

        ReDim ResultMatrix(UBound(Matrix1, 1), UBound(Matrix2, 2))

        '실제 곱하기
        For row = 0 To UBound(Matrix1, 1)
            For col = 0 To UBound(Matrix2, 2)
                For pos = 0 To UBound(Matrix1, 2)
                    ResultMatrix(row, col) = ResultMatrix(row, col) + Matrix1(row, pos) * Matrix2(pos, col)
                    Application.DoEvents()
                Next

                If SignificantFigure <> 0 Then
                    ResultMatrix(row, col) = Math.Round(ResultMatrix(row, col), SignificantFigure)
                End If
                Application.DoEvents()
            Next
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Finds which side of Line2d the point (SxOfDivLine2d, SyOfDivLine2d) lies on. It draws a
    ''' temporary line from Line2d's rounded start point to that point in the same Lines2d
    ''' collection, reads its angle, deletes it, and subtracts Line2d's angle. For example, with a
    ''' line at angle 0 and the point above its start, the difference is π/2 and the result is
    ''' dirLeft. A point below gives dirRight.
    ''' </summary>
    Function GetZeroDirection(ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal SxOfDivLine2d As Double, ByVal SyOfDivLine2d As Double) As ZeroDirection
        '왼쪽 방향 0 값 여부 확인
        Dim sx As Double, sy As Double, AngleOfDivLine As Double
        Line2d.GetStartPoint(sx, sy)

        sx = Math.Round(sx, MCPOptionSet.SignifiantFigures)
        sy = Math.Round(sy, MCPOptionSet.SignifiantFigures)

        Dim Line2Ds As SolidEdgeFrameworkSupport.Lines2d = Line2d.Parent.Lines2d

        Dim DivLine2d As SolidEdgeFrameworkSupport.Line2d = Line2Ds.AddBy2Points(sx, sy, SxOfDivLine2d, SyOfDivLine2d)
        Dim SrcAngleOfDivLine As Double = DivLine2d.Angle
        DivLine2d.Delete()
        DivLine2d = Nothing

        Dim SrcAngleOfOriLine As Double = Line2d.Angle
        Dim RelativeAngle As Double = SrcAngleOfDivLine - SrcAngleOfOriLine

        ' A difference of exactly 0 is caught by this first branch and gives dirLeft. Any
        ' difference outside every range returns the default 0.
        If RelativeAngle >= 0 And RelativeAngle < Math.PI Then '좌표가 원점보다 CW 로 0~180 도 사이에 존재
            GetZeroDirection = ZeroDirection.dirLeft
        ElseIf RelativeAngle >= Math.PI And RelativeAngle < (Math.PI * 2) Then '좌표가 원점보다 CCW 180(-180)~자신(0) 도 사이에 존재
            GetZeroDirection = ZeroDirection.dirRight
        ElseIf RelativeAngle <= 0 And RelativeAngle > -Math.PI Then '좌표가 원점보다 CCW 로 0~-180 도 사이에 존재
            GetZeroDirection = ZeroDirection.dirRight
        ElseIf RelativeAngle <= -Math.PI And RelativeAngle > (-Math.PI * 2) Then '좌표가 원점보다 CW 자신(0)~180 도 사이에 존재
            GetZeroDirection = ZeroDirection.dirLeft
        Else
            Line2Ds = Nothing
        End If

    End Function

    ''' <summary>
    ''' A line is treated as a car line only when it carries the "MCP" set.
    ''' </summary>
    Function IsCarLine(ByVal Line2d As SolidEdgeFrameworkSupport.Line2d) As Boolean
        Return Not GetAttrSet(Line2d.AttributeSets, conAttrSetName) Is Nothing
    End Function

    ''' <summary>
    ''' Searches Lines2d for a line perpendicular to Line2d. It returns the first perpendicular car
    ''' line whose BaseLine attribute equals BaseLine. If none qualifies, it returns the last
    ''' perpendicular line seen, which may not be a car line, or Nothing.
    ''' </summary>
    Function getDivsorLine2d(ByVal Lines2d As Microsoft.VisualBasic.Collection, ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal BaseLine As Boolean) As SolidEdgeFrameworkSupport.Line2d
        Dim selectedLine2d As SolidEdgeFrameworkSupport.Line2d = Nothing

        Dim sourLine As SolidEdgeFrameworkSupport.Line2d
        Dim sourAngle As Double = getCircleAngle(Line2d.Angle)
        Dim targetAngle As Double
        Dim AngleGap As Double


        For Each sourLine In Lines2d
            targetAngle = getCircleAngle(sourLine.Angle)
            If targetAngle >= sourAngle Then
                AngleGap = targetAngle - sourAngle
            Else
                AngleGap = sourAngle - targetAngle
            End If

            ' Both sides are rounded to the same places. With 3 places, for example, a gap of
            ' 1.5707963 and the value of π/2 both become 1.571 and compare equal.
            AngleGap = Math.Round(AngleGap, MCPOptionSet.SignifiantFigures)

            '양 각도 차이가 90도 혹은 270 도(도면 전개 카딜레빅 좌표계 90)
            If AngleGap = Math.Round((Math.PI / 2), MCPOptionSet.SignifiantFigures) _
            Or AngleGap = Math.Round((Math.PI * 3 / 2), MCPOptionSet.SignifiantFigures) Then
                'BaseLine 여부 확인
                If CBool(GetAttrValue(sourLine.AttributeSets, "BaseLine", 3, "")) = BaseLine And IsCarLine(sourLine) Then Return sourLine

                selectedLine2d = sourLine
            End If
            Application.DoEvents()
        Next

        Return selectedLine2d
    End Function

    ''' <summary>
    ''' Brings an angle into the range [0, 2π) by adding or subtracting 2π repeatedly. For example,
    ''' -π/2 becomes 3π/2 and 5π becomes π. The number of passes grows with the angle's size.
    ''' </summary>
    Function getCircleAngle(ByVal Angle As Double) As Double
        getCircleAngle = Angle

        Do While Not (getCircleAngle >= 0 And getCircleAngle < (Math.PI * 2))
            If getCircleAngle >= Math.PI * 2 Then getCircleAngle = getCircleAngle - (Math.PI * 2)
            If getCircleAngle < 0 Then getCircleAngle = getCircleAngle + (Math.PI * 2)
        Loop

    End Function


    ''' <summary>
    ''' Keeps an encrypted date of the last run in the "ExecuteOnMismatch" value under a
    ''' current-user key named after ProductTitle. The first run encrypts the title and today's
    ''' date. Later runs decrypt the stored pair and rewrite it only when its date is not today, so
    ''' the value changes at most once per day.
    ''' </summary>
    Public Sub GetEncryptDecrypt()
        Dim LED_Key As RegistryKey = Registry.CurrentUser.CreateSubKey("SYVODEX\LicenseManager\" & ProductTitle)

        ' 암호화/복호화
        Dim InitEncDec As New InitEncDec

        Dim strValue As String = LED_Key.GetValue("ExecuteOnMismatch")

        If strValue = "" Then
            Dim strRtn1 As String
            Dim strRtn2 As String

            InitEncDec.EncryptofResult(ProductTitle, strRtn1, Format(Now, "yyyy-MM-dd"), strRtn2)
            ' Both writes store the encryption call's second argument first, so Values(0) and
            ' Values(1) keep the same positions for DecryptofResult.
            LED_Key.SetValue("ExecuteOnMismatch", strRtn1 & "," & strRtn2, Microsoft.Win32.RegistryValueKind.String)

        Else
            Dim strRtn1 As String = ""
            Dim strRtn2 As String = ""

            Dim Values As String() = strValue.Split(",")
            ' Later runs encrypt and decrypt with the title stripped of underscores, while the
            ' first write above uses the full ProductTitle.
            Dim ProductTitle_Execute As String = ProductTitle.Replace("_", "")

            InitEncDec.DecryptofResult(ProductTitle_Execute, Values(0), Values(1), strRtn1)

            If strRtn1 <> Format(Now, "yyyy-MM-dd") Then
                InitEncDec.EncryptofResult(ProductTitle_Execute, strRtn2, Format(Now, "yyyy-MM-dd"), strRtn1)
                LED_Key.SetValue("ExecuteOnMismatch", strRtn2 & "," & strRtn1)
            End If
        End If

        LED_Key.Close()
    End Sub
    ''' <summary>
    ''' Copies AttrSet into AttrSets only when no set with that name exists there, copying each
    ''' attribute's name, type and value. An existing set is returned unchanged, with nothing merged
    ''' into it. Any error returns Nothing.
    ''' </summary>
    Function AttachAttrSet(ByVal AttrSets As SolidEdgeFramework.AttributeSets, ByVal AttrSet As SolidEdgeFramework.AttributeSet) As SolidEdgeFramework.AttributeSet
        Dim Attr As SolidEdgeFramework.Attribute
        Dim ParAttrSet As SolidEdgeFramework.AttributeSet

        Try
            ParAttrSet = GetAttrSet(AttrSets, AttrSet.SetName)

            If ParAttrSet Is Nothing Then '속성 셋 없음-신규 생성
                ParAttrSet = AttrSets.Add(AttrSet.SetName)

                For Each Attr In AttrSet
                    With ParAttrSet.Add(Attr.Name, Attr.Type)
                        .Value = Attr.Value
                    End With
                    Application.DoEvents()
                Next
            End If

            AttachAttrSet = ParAttrSet

        Catch ex As Exception
            Attr = Nothing
            AttachAttrSet = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Applies the font, size, color, border and centered alignment from MCPOptionSet to a text
    ''' box. With AutoSize and a nonzero DefaultHeight, it fixes the box to the default size and
    ''' shrinks the text until the box fits, then scales the text for longer strings.
    ''' </summary>
    Public Sub SetTextBoxStyle(ByRef TextBox As SolidEdgeFrameworkSupport.TextBox, ByVal Radius As Double, ByVal ScaleFactor As Double, ByVal Cx As Double, ByVal Cy As Double, Optional ByVal DefaultWidth As Double = 0, Optional ByVal DefaultHeight As Double = 0, Optional ByVal isMarkText As Boolean = False)

        Dim Sx As Double, Sy As Double, Ex As Double, Ey As Double
        Dim calFontFactor As Double = 1

        ' Each character past three takes 10% off the font size, except for text starting with
        ' "-100". For example, 5 characters give a factor of 0.8, and 6 characters give 0.7.
        If Len(TextBox.Text) > 3 And (Not TextBox.Text.StartsWith("-100")) Then
            calFontFactor = 1 - (0.1 * (Len(TextBox.Text) - 3))
        End If


        With TextBox

            .Edit.TextSize = MCPOptionSet.FontSize
            .Edit.Font = MCPOptionSet.FontType
            .Edit.Color = MCPOptionSet.FontColor
            .BorderLineColor = MCPOptionSet.FontColor
            .Edit.HorizontalAlignment = SolidEdgeFrameworkSupport.TextHorizontalAlignmentConstants.igTextHzAlignCenter '# 수평정렬:중앙
            .VerticalAlignment = SolidEdgeFrameworkSupport.TextVerticalAlignmentConstants.igTextHzAlignVCenter '# 수직정렬:중앙

            '랜트 획 높이, 라인두께에 문자열 사이즈가 영향을 끼친다.
            If MCPOptionSet.AutoSize = True And Not DefaultHeight = 0 Then
                .Width = DefaultWidth
                .Height = DefaultHeight

                ' The first guess is two thirds of the fixed box height.
                .Edit.TextSize = Val(TextBox.Height) * 2 / 3

                '셀 높이 보다 높다.
                Do While CDec(.Height) > CDec(DefaultHeight)
                    ' A box more than twice too tall halves the text size. Otherwise the size
                    ' drops by 10% of the default height on each pass.
                    If .Height > DefaultHeight * 2 Then
                        .Edit.TextSize = .Edit.TextSize / 2
                    Else
                        .Edit.TextSize = .Edit.TextSize - (DefaultHeight * 0.1)
                    End If

                    .Width = DefaultWidth '자동 박스 폭을 원치않음
                    .Height = DefaultHeight '자동 박스 폭을 원치않음
                    .Range(Sx, Sy, Ex, Ey)

                    ' After each resize the box is moved from its measured center to (Cx, Cy), so
                    ' it stays centered on the requested point.
                    .Move((Sx + Ex) / 2, (Sy + Ey) / 2, Cx, Cy)
                    Call GC.Collect()
                    Application.DoEvents()

                Loop
                ' In this branch a factor of 0.8 or less is raised by 0.2, so 6 characters give
                ' 0.9 instead of 0.7. Larger factors are ignored and 1 is used.
                If isMarkText = True And MCPOptionSet.FontType = "Solid Edge ISO" And objApp.Version.Split(".")(0) >= 224 Then '224 이상버전에서 Bugfix됨.
                    .Edit.TextSize = .Edit.TextSize * IIf(calFontFactor <= 0.8, calFontFactor + 0.2, 1)
                Else
                    .Edit.TextSize = .Edit.TextSize * calFontFactor
                End If
            End If
        End With

    End Sub

End Module
End Namespace
