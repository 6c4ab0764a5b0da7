' Draws car lines onto a Solid Edge drawing view. It first resolves the model named by the
' selected MCP path and collects that model's MCP coordinate systems and their stage data. It then
' projects each system's three axis edges into the view and adds one sheet line per visible axis.
' ValidDrawCarLine and getSelectedModelDocument fill the module field SelectedModelDocument,
' getMCPCoordinateSystem fills colMCPCoordinate, getMCPInfo fills ModCommon.MCPCoorInfo, and
' AddtoCarLine combines these into colDrawingItems. The drawing pass then lengthens and tags the
' lines, and a chain of passes prunes them before writing direction and reference attributes;
' because these fields are shared, the steps only work in the order DrawCarLine calls them.
Namespace CarLine
Module modDrawCarline

#Region "Variables"
    ''' <summary>
    ''' Model document resolved from the selected path. getSelectedModelDocument also treats a
    ''' non-Nothing value as "already found", so ValidDrawCarLine clears it before each search.
    ''' </summary>
    Dim SelectedModelDocument As Object
    ''' <summary>
    ''' Coordinate systems to draw, in the order getMCPCoordinateSystem builds them. Position 1
    ''' becomes the base system, and each position minus one becomes a DrawingItem's Dimension.
    ''' </summary>
    Dim colMCPCoordinate As Collection
    ''' <summary>
    ''' Axis items built by AddtoCarLine and consumed by the drawing pass. DrawCarLine sets it to
    ''' Nothing at the end and on the exit where no coordinate system is found.
    ''' </summary>
    Dim colDrawingItems As DrawingItems
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Handles one drawing view per call. It returns quietly when Graphic is Nothing, and shows a
    ''' message when the path is empty, the view doesn't match the path or no coordinate system is
    ''' found. Otherwise it draws the lines and sets BolCreated. The notice label ends on the prompt
    ''' for the next view.
    ''' </summary>
    Public Sub DrawCarLine(ByVal Graphic As Object, ByVal BasePartName As String)
        If Graphic Is Nothing Then
            Return
        End If
        Dim strMCPCSName As String
        Dim stBasePartName As String
        Dim objDrawingView As SolidEdgeDraft.DrawingView
        Dim seDoc As Object
        Dim lngItem As Integer
        Dim strErrMessage As String
        Dim strApplicationVersion As String
        Dim OriginX As Double
        Dim OriginY As Double
        Dim rotateAngle As Double
        Dim bolOldMCP As Boolean
        Dim Index As Integer
        Dim Index1D As Integer

        If BasePartName = "" Then
            strErrMessage = "기준 좌표계가 선택되지 않았거나, 참조가능한 Coordinate가 존재하지 않습니다." & vbCrLf _
                & "MCP Coordinate System을 선택한 후 다시 시도하십시오."
            MsgBox(strErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            Return
        End If

        ModCommon.objApp.StatusBar = ""
        strApplicationVersion = ModCommon.objApp.Version
        ' Graphic is late-bound, and its object property must expose a DrawingView. A Nothing
        ' result is reported only on the status bar with a beep, not in a message box.
        objDrawingView = Graphic.[object].DrawingView
        If objDrawingView Is Nothing Then
            ModCommon.objApp.StatusBar = "선택된 Object에서 DrawingView를 찾을 수 없습니다."
            Beep()
            Return
        End If

        'get DrawingView and Base Link item 
        stBasePartName = Split(BasePartName, "] (")(1).Substring(0, Split(BasePartName, "] (")(1).Length - 1)
        ' BasePartName must contain "] (" and end with one closing character. For "[MCP]
        ' (/Top.asm/Sub.asm/Part.par)" the text after the marker loses its last character, and
        ' this line then drops the leading slash, giving "Top.asm/Sub.asm/Part.par".
        If stBasePartName.Substring(0, 1) = "/" Then stBasePartName = stBasePartName.Substring(1)
        ' The first segment must equal the file name of the view's first model member, and
        ' ValidDrawCarLine checks that.
        Dim strFirstNodeName As String = Split(stBasePartName, "/")(0)
        Dim strSelectedPath As String = Split(stBasePartName, "/")(UBound(Split(stBasePartName, "/")))
        ' The whole path, not only its last segment, is passed as the search path. On success,
        ' SelectedModelDocument holds the resolved part or assembly that every later step reads.
        If ValidDrawCarLine(objDrawingView, strFirstNodeName, stBasePartName) = False Then
            Return
        End If

        '       For Car Line Drawing of Aux DrawingView
        '       Crop
        '       Angle

        objDrawingView.Crop = True

        'Get last Part 
        colMCPCoordinate = getMCPCoordinateSystem(SelectedModelDocument, bolOldMCP)
        ' The collection is empty only when the older layout is used and no system name starts
        ' with 1D, 2D or 3D. The newer layout always adds the "[MCP]" system itself.
        If colMCPCoordinate.Count = 0 Then  '예외처리 3. 선택된 Model에서 좌표계를 선택하지 못한 경우
            colDrawingItems = Nothing
            objDrawingView = Nothing
            strErrMessage = "기준 좌표계가 선택되지 않았거나, 참조가능한 Coordinate가 존재하지 않습니다." & vbCrLf _
                & "MCP Coordinate System을 선택한 후 다시 시도하십시오."
            MsgBox(strErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            Return
        End If
        ' Must run before AddtoCarLine, which copies MCPCoorInfo.T, L and h into each item's
        ' Location.
        getMCPInfo(SelectedModelDocument, bolOldMCP)

        objDrawingView.GetOrigin(OriginX, OriginY)
        OriginX = Math.Round(OriginX, 15)
        OriginY = Math.Round(OriginY, 15)
        colDrawingItems = New DrawingItems

        ModCommon.m_frmMain.lb_Notice.Text = "생성할 CarLine의 Line를 확인 중입니다."
        Application.DoEvents()
        AddtoCarLine(objDrawingView)

        Dim pLength As Double
        ' Walks backwards so that removing an item doesn't shift the indexes still to be visited.
        ' An axis seen end-on projects to a point: start (0.1, 0.2) and end (0.1, 0.2004) give a
        ' length of 0.0004, which rounds to 0 at three places, so that item is dropped.
        For lngItem = colDrawingItems.Count To 1 Step -1
            With colDrawingItems.Item(lngItem)
                pLength = Math.Round(Math.Sqrt((.EndPoint2d.y - .StartPoint2d.y) ^ 2 + (.EndPoint2d.x - .StartPoint2d.x) ^ 2), 3)
                If pLength = 0 Then
                    colDrawingItems.Remove(lngItem)
                End If
            End With
            Application.DoEvents()
        Next lngItem

        ModCommon.m_frmMain.lb_Notice.Text = "CarLine을 생성 중입니다."
        Application.DoEvents()
        ' Draws the remaining items, runs the pruning and tagging passes, and switches Crop back
        ' off.
        AddtoLine2DBalloonTextRotateCarLineInfo(objDrawingView)

        objDrawingView.Update()

        ModCommon.m_frmMain.lb_Notice.Text = "CarLine을 생성할 DrawingView를 선택하십시오."
        Application.DoEvents()

        colDrawingItems = Nothing
        objDrawingView = Nothing

        ' Set only when the run reaches this point; every early return above leaves it untouched.
        BolCreated = True

    End Sub

#End Region

#Region "Private Method"
    ''' <summary>
    ''' Builds one DrawingItem per axis for every system in colMCPCoordinate. Each system supplies
    ''' three edges, indexed 1 to 3, and each item holds that edge's 3D end points plus their
    ''' projection into view coordinates. Two systems therefore give six items, and the first three
    ''' are flagged as base.
    ''' </summary>
    Private Sub AddtoCarLine(ByVal objDrawingView As SolidEdgeDraft.DrawingView)
        Dim lngItem As Integer
        Dim lngIndex As Integer
        Dim seCoordinateSystem As SolidEdgePart.CoordinateSystem
        Dim seEdge As SolidEdgeGeometry.Edge

        Dim TargetX As Double
        Dim TargetY As Double
        Dim ARR_StartPoint3D(2) As Double
        Dim ARR_EndPoint3D(2) As Double
        Dim ARR_StartPoint2D(1) As Double
        Dim ARR_EndPoint2D(1) As Double

        Dim DrawingItem As DrawingItem
        Dim StayTime As Double
        Dim DTStart As Date

        colDrawingItems = New DrawingItems

        For lngItem = 1 To colMCPCoordinate.Count
            seCoordinateSystem = colMCPCoordinate.Item(lngItem)
            For lngIndex = 1 To 3
                seEdge = Nothing
                DrawingItem = New DrawingItem
                ' The edge is requested again and again until Item returns an edge. Exceptions are
                ' ignored and messages are pumped between tries.
                Do While seEdge Is Nothing
                    Application.DoEvents()
                    Try
                        seEdge = seCoordinateSystem.Item(lngIndex)
                    Catch ex As Exception
                    End Try
                    Application.DoEvents()
                Loop
                Try
                    seEdge.GetEndPoints(ARR_StartPoint3D, ARR_EndPoint3D)
                Catch ex As Exception
                End Try
                With DrawingItem
                    ' Axis holds the edge index 1 to 3, which the Select below compares with
                    ' ModCommon.AxisType values.
                    .Axis = lngIndex
                    If lngItem = 1 Then
                        .isBase = True
                    Else
                        .isBase = False
                    End If
                    .Coordinate = seCoordinateSystem
                    ' Dimension is the zero-based position of the system, so the first system
                    ' gives 0 and the third gives 2. SetZoomLine2d later uses it to vary line
                    ' length.
                    .Dimension = CType(lngItem - 1, ModCommon.DimensionType)
                    Select Case .Axis
                        Case ModCommon.AxisType.Axis_T
                            .Location = ModCommon.MCPCoorInfo.T
                        Case ModCommon.AxisType.Axis_L
                            .Location = ModCommon.MCPCoorInfo.L
                        Case ModCommon.AxisType.Axis_H
                            .Location = ModCommon.MCPCoorInfo.h
                    End Select

                    'get Line2d 's Start, End Point
                    objDrawingView.ModelToView(ARR_StartPoint3D(0), ARR_StartPoint3D(1), ARR_StartPoint3D(2), TargetX, TargetY)
                    ' ModelToView maps the 3D end points into the view's 2D space. Both
                    ' coordinates are rounded to MCPOptionSet.SignifiantFigures places, so axes
                    ' whose projected ends differ only beyond that precision can collapse to zero
                    ' length.
                    ARR_StartPoint2D(0) = Math.Round(TargetX, ModCommon.MCPOptionSet.SignifiantFigures)
                    ARR_StartPoint2D(1) = Math.Round(TargetY, ModCommon.MCPOptionSet.SignifiantFigures)

                    objDrawingView.ModelToView(ARR_EndPoint3D(0), ARR_EndPoint3D(1), ARR_EndPoint3D(2), TargetX, TargetY)
                    ARR_EndPoint2D(0) = Math.Round(TargetX, ModCommon.MCPOptionSet.SignifiantFigures)
                    ARR_EndPoint2D(1) = Math.Round(TargetY, ModCommon.MCPOptionSet.SignifiantFigures)

                    ' Both 3D and 2D points are stored as clsPoint3D, and the 2D ones keep Z at 0.
                    .StartPoint3d = New clsPoint3D
                    .StartPoint3d.X = ARR_StartPoint3D(0)
                    .StartPoint3d.Y = ARR_StartPoint3D(1)
                    .StartPoint3d.Z = ARR_StartPoint3D(2)

                    .StartPoint2d = New clsPoint3D
                    .StartPoint2d.X = ARR_StartPoint2D(0)
                    .StartPoint2d.Y = ARR_StartPoint2D(1)
                    .StartPoint2d.Z = 0

                    .EndPoint3d = New clsPoint3D
                    .EndPoint3d.X = ARR_EndPoint3D(0)
                    .EndPoint3d.Y = ARR_EndPoint3D(1)
                    .EndPoint3d.Z = ARR_EndPoint3D(2)

                    .EndPoint2d = New clsPoint3D
                    .EndPoint2d.X = ARR_EndPoint2D(0)
                    .EndPoint2d.Y = ARR_EndPoint2D(1)
                    .EndPoint2d.Z = 0
                End With
                colDrawingItems.Add(DrawingItem, "0")
                seEdge = Nothing
                Application.DoEvents()
            Next lngIndex
            Application.DoEvents()
            seCoordinateSystem = Nothing
        Next lngItem
    End Sub

    ''' <summary>
    ''' Shows a message and returns False when the view's first model member isn't the path's first
    ''' node, or when the path can't be resolved inside the view's model. When it returns True,
    ''' SelectedModelDocument is set.
    ''' </summary>
    Private Function ValidDrawCarLine(ByVal objDrawingView As SolidEdgeDraft.DrawingView, ByVal strFirstNodeName As String _
                                      , ByVal strSelectedPath As String) As Boolean
        Dim strErrMessage As String
        Dim bolResult As Boolean = True

        strErrMessage = ""
        ' Only ModelMembers item 1 is compared, by exact file name.
        If objDrawingView.ModelMembers.Item(1).FileName <> strFirstNodeName Then
            strErrMessage = "선택한 MCP Coordinate 와 DrawingView가 일치하지 않습니다." & vbCrLf _
                & "'" & strFirstNodeName & "' 파일이 링크된 DrawingView를 선택 하십시오." & vbCrLf _
                & vbCrLf _
                & "파일명에 소괄호('(', ')')가 포함된 경우에도 본 에러가 발생합니다."

            MsgBox(strErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            Return False
        End If

        ' Clearing is required because getSelectedModelDocument returns at once when this field is
        ' already set, so a value from an earlier run would otherwise be reused. Exceptions during
        ' the search leave it Nothing and lead to the second message.
        SelectedModelDocument = Nothing
        Try
            SelectedModelDocument = getSelectedModelDocument(objDrawingView.ModelLink.ModelDocument, strSelectedPath)
        Catch ex As Exception
        End Try

        If SelectedModelDocument Is Nothing Then
            strErrMessage = "선택한 DrawingView에서 " & strSelectedPath & " 파일정보를 확인할 수 없습니다." & vbCrLf _
                & vbCrLf _
                & "지정한 MCP 경로가 선택하신 DrawingView에 포함되어있는지 확인하십시오." & vbCrLf _
                & "또는 DrawingView와 Model 같의 링크가 끊어져 있을 수 있습니다."

            MsgBox(strErrMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            Return False
        End If

        Return bolResult
    End Function

    ''' <summary>
    ''' Adds one sheet Line2d per item with positive 2D length, styles it, writes its attributes and
    ''' resizes it around its start point. The new lines are collected in colLine2dGroup, which the
    ''' four passes below prune and annotate in place.
    ''' </summary>
    Private Sub AddtoLine2DBalloonTextRotateCarLineInfo(ByVal objDrawingView As SolidEdgeDraft.DrawingView)
        Dim lngItem As Integer
        Dim colLine2dGroup As New Collection

        Dim objLine2ds As SolidEdgeFrameworkSupport.Lines2d
        Dim objLine2d As SolidEdgeFrameworkSupport.Line2d

        Dim lngAxis As Integer
        Dim strDimension As String


        objLine2ds = objDrawingView.Sheet.Lines2d
        Dim drawingItem As DrawingItem
        Dim drawingLength As Double

        For lngItem = 1 To colDrawingItems.Count
            drawingItem = DirectCast(colDrawingItems.Item(lngItem), DrawingItem)
            With drawingItem
                drawingLength = Math.Sqrt((.EndPoint2d.x - .StartPoint2d.x) ^ 2 + (.EndPoint2d.y - .StartPoint2d.y) ^ 2)
                If drawingLength > 0 Then
                    objLine2d = objLine2ds.AddBy2Points(.StartPoint2d.x, .StartPoint2d.y, .EndPoint2d.x, .EndPoint2d.y)
                    Application.DoEvents()
                    colLine2dGroup.Add(objLine2d)
                    setCarLineStyle(objLine2d)
                    AddLine2dAttribute(objLine2d, colDrawingItems.Item(lngItem))

                    ' Resizing comes after the attributes are written because SetZoomLine2d reads
                    ' the Axis attribute back from the line.
                    SetZoomLine2d(objDrawingView, objLine2d, drawingItem.Dimension)

                    objLine2d = Nothing
                End If
            End With
            drawingItem = Nothing
            Application.DoEvents()
            objDrawingView.Update()
        Next lngItem

        objDrawingView.Update()


        'Compare 2 or more colinear
        CheckSameLinearDifferentAxis(colLine2dGroup)
        '같은 Axis, 같은 기준면에서 평행한 선분이 있는 경우 제거(정보는 삭제대상에게 복사)
        ClearSameLinearLines2d(colLine2dGroup)
        ' Order matters here. CheckSameLinearDifferentAxis clears double base flags, and
        ' ClearSameLinearLines2d then drops lines without a perpendicular partner and the shorter
        ' line of each collinear pair. Only the survivors receive direction and reference data.
        AddDirectionInfoToLine2d(colLine2dGroup)
        '기준선에 평행한 선분의 Coordinate 정보 추가
        AddCoorinateInfo(colLine2dGroup)

        objDrawingView.Crop = False
        ' An empty group means every line was pruned or none had length. A view without 2D
        ' coordinate systems gets the auxiliary-view message, and any other view gets the
        ' not-aligned message.
        If colLine2dGroup.Count = 0 Then  '예외처리 5. CarLine Line이 없는 경우
            If objDrawingView.CoordinateSystems2d.Count = 0 Then
                MsgBox("Drawing View가 Auxiliary View(경사 뷰)인 경우에는 Car Line이 생성되지 않습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            Else
                MsgBox("선택하신 DrawingView의 View 위치가 MCP 좌표와 나란하지 않습니다." & vbCrLf _
                    & "CarLine을 생성하기 위한 올바른 DrawingView가 아닙니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, conErrorBoxTitle)
            End If
        End If
        colLine2dGroup = Nothing
        objLine2ds = Nothing

    End Sub

    ''' <summary>
    ''' For each car line that getDivsorLine2d pairs with a partner, copies the partner's Axis,
    ''' Location and BaseLine values into the line's RefAxis, RefLocation and RefBase attributes.
    ''' Lines without a partner, and lines that IsCarLine rejects, are left unchanged.
    ''' </summary>
    Private Sub AddCoorinateInfo(ByVal colLine2d As Collection)
        Dim lngLine2d As Integer

        Dim targetLine As SolidEdgeFrameworkSupport.Line2d
        Dim divsorLine As SolidEdgeFrameworkSupport.Line2d

        Dim bolBase As Boolean
        Dim strAxisType As String
        Dim strAxisLocation As String
        For lngLine2d = colLine2d.Count To 1 Step -1
            targetLine = colLine2d.Item(lngLine2d)
            If IsCarLine(targetLine) = True Then
                bolBase = ModCommon.GetAttrValue(targetLine.AttributeSets, "BaseLine", 3, "")
                ' The line's own BaseLine flag is passed into the partner lookup.
                divsorLine = getDivsorLine2d(colLine2d, targetLine, bolBase)
                If divsorLine Is Nothing Then
                Else
                    strAxisType = ModCommon.GetAttrValue(divsorLine.AttributeSets, "Axis", 2, "")
                    strAxisLocation = ModCommon.GetAttrValue(divsorLine.AttributeSets, "Location", 2, "")

                    ModCommon.SetAttrValueWithAttrSets(targetLine.AttributeSets, ModCommon.AddAttrName.RefAxis, strAxisType)
                    ModCommon.SetAttrValueWithAttrSets(targetLine.AttributeSets, ModCommon.AddAttrName.RefLocation, strAxisLocation)
                    ModCommon.SetAttrValueWithAttrSets(targetLine.AttributeSets, ModCommon.AddAttrName.RefBase, ModCommon.GetAttrValue(divsorLine.AttributeSets, "BaseLine", 2, ""))
                End If
            End If
            Application.DoEvents()
        Next lngLine2d
        targetLine = Nothing
        divsorLine = Nothing
    End Sub

    ''' <summary>
    ''' Gives each line a Direction attribute, computed by ModCommon.GetZeroDirection from the start
    ''' point of its first perpendicular car line. A line with no perpendicular partner gets no
    ''' Direction.
    ''' </summary>
    Private Sub AddDirectionInfoToLine2d(ByVal colLine2d As Collection)

        Dim lngLine2d As Integer

        Dim targetLine As SolidEdgeFrameworkSupport.Line2d
        Dim divsorLine As SolidEdgeFrameworkSupport.Line2d

        Dim targetLineStartX As Double
        Dim targetLineStartY As Double
        Dim ZeroDirection As ModCommon.ZeroDirection

        '================================================================
        For lngLine2d = colLine2d.Count To 1 Step -1
            targetLine = colLine2d.Item(lngLine2d)
            divsorLine = getDivisorItem(colLine2d, targetLine)
            If divsorLine Is Nothing Then
            Else
                ' Despite their names, targetLineStartX and targetLineStartY receive the partner's
                ' start point, not the target's.
                divsorLine.GetStartPoint(targetLineStartX, targetLineStartY)
                ZeroDirection = ModCommon.GetZeroDirection(targetLine, targetLineStartX, targetLineStartY)
                ModCommon.SetAttrValueWithAttrSets(targetLine.AttributeSets, ModCommon.AddAttrName.Direction, ZeroDirection)
            End If
            Application.DoEvents()
        Next

        targetLine = Nothing
        divsorLine = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first car line in collection order whose folded angle differs from the source's
    ''' by 90 degrees, within 0.00001 degrees, or Nothing if none does. A line never matches itself,
    ''' since its difference is 0. For example, a source at -π/2 folds to π/2 and a check line at π
    ''' stays π, so the difference is π/2, which is 90 degrees, and it matches.
    ''' </summary>
    Private Function getDivisorItem(ByVal colLine2d As Collection, ByVal SourceLine2d As SolidEdgeFrameworkSupport.Line2d) As SolidEdgeFrameworkSupport.Line2d
        Dim CheckLine2d As SolidEdgeFrameworkSupport.Line2d
        Dim angle As Double
        Dim Angle2 As Double
        Dim validAngle As Double
        Dim tmpResult As Double
        Dim arr As Array


        angle = getSafeAngle(SourceLine2d.Angle)
        For Each CheckLine2d In colLine2d
            If IsCarLine(CheckLine2d) Then
                'Compare only CarLine
                Angle2 = getSafeAngle(CheckLine2d.Angle)
                tmpResult = Math.Abs(angle - Angle2)
                ' The radian difference is converted to degrees before it is compared with 90.
                ' Lines at 0 and π differ by 180 degrees, so they count as parallel, not
                ' perpendicular.
                Dim degree90 As Double = Math.Abs(90 - (tmpResult * 180) / Math.PI)
                If degree90 < 0.00001 Then
                    Return CheckLine2d
                End If
            End If
            Application.DoEvents()
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Folds an angle into the closed range 0 to π by adding or subtracting π, so both directions
    ''' of one line map to the same value; 0 and π both stay as they are. For example, -π/4 becomes
    ''' 3π/4, and 5π/2 becomes 3π/2 and then π/2.
    ''' </summary>
    Public Function getSafeAngle(ByVal Angle As Double) As Double
        Dim tmpangle As Double
        tmpangle = Angle
        Do While Not (tmpangle >= 0 And tmpangle <= Math.PI)
            Application.DoEvents()
            If tmpangle < 0 Then
                tmpangle = tmpangle + Math.PI
            End If
            If tmpangle >= Math.PI Then
                tmpangle = tmpangle - Math.PI
            End If
            Application.DoEvents()
        Loop
        Return tmpangle
    End Function

    ''' <summary>
    ''' Visits every ordered pair of distinct lines. When CompareLinear2d finds a pair parallel and
    ''' both lines carry BaseLine True with different Axis values, both flags are set False.
    ''' CompareLinear2d compares directions only, so parallel lines that lie apart also count. Each
    ''' pair is seen twice, and the second visit finds the flags already cleared.
    ''' </summary>
    Private Sub CheckSameLinearDifferentAxis(ByVal colLine2d As Collection)
        Dim lngTargetLine2d As Integer
        Dim lngCompareLine2d As Integer
        Dim targetLine As SolidEdgeFrameworkSupport.Line2d
        Dim compareLine As SolidEdgeFrameworkSupport.Line2d

        Dim bolResult As Boolean
        Dim targetStart(1) As Double
        Dim targetEnd(1) As Double
        Dim compareStart(1) As Double
        Dim compareEnd(1) As Double
        Dim targetAxis As String
        Dim compareAxis As String
        Dim targetBase As Boolean
        Dim compareBase As Boolean

        For lngTargetLine2d = colLine2d.Count To 1 Step -1
            For lngCompareLine2d = colLine2d.Count To 1 Step -1
                If lngTargetLine2d = lngCompareLine2d Then
                Else
                    targetLine = colLine2d.Item(lngTargetLine2d)
                    compareLine = colLine2d.Item(lngCompareLine2d)
                    targetLine.GetStartPoint(targetStart(0), targetStart(1))
                    targetLine.GetEndPoint(targetEnd(0), targetEnd(1))
                    compareLine.GetStartPoint(compareStart(0), compareStart(1))
                    compareLine.GetEndPoint(compareEnd(0), compareEnd(1))

                    bolResult = CompareLinear2d(targetStart(0), targetStart(1), targetEnd(0), targetEnd(1) _
                                          , compareStart(0), compareStart(1), compareEnd(0), compareEnd(1))

                    '2개의 선분이 동일선상에 있으므로 Axis정보를 Compare해서 다르면 Base Line 정보 삭제
                    If bolResult Then
                        targetAxis = ModCommon.GetAttrValue(targetLine.AttributeSets, "Axis", 2, "")
                        compareAxis = ModCommon.GetAttrValue(compareLine.AttributeSets, "Axis", 2, "")
                        targetBase = ModCommon.GetAttrValue(targetLine.AttributeSets, "BaseLine", 3, "")
                        compareBase = ModCommon.GetAttrValue(compareLine.AttributeSets, "BaseLine", 3, "")

                        If targetAxis <> compareAxis And targetBase = True And compareBase = True Then
                            '기준 선이 2개 존재할수 없으므로
                            ModCommon.SetAttrValueWithAttrSets(targetLine.AttributeSets, ModCommon.AddAttrName.BaseLine, False)
                            ModCommon.SetAttrValueWithAttrSets(compareLine.AttributeSets, ModCommon.AddAttrName.BaseLine, False)
                        End If
                    End If
                End If
                Application.DoEvents()
            Next lngCompareLine2d
            Application.DoEvents()
        Next lngTargetLine2d
    End Sub

    ''' <summary>
    ''' Returns True when the two segments are parallel or antiparallel, meaning the dot product of
    ''' their unit direction vectors, rounded to six places, is 1 or -1. Positions are not compared.
    ''' For example, (0,0)-(2,0) and (5,3)-(1,3) give the units (1,0) and (-1,0), whose dot product
    ''' is -1, so the result is True.
    ''' </summary>
    Private Function CompareLinear2d(ByVal originStartX As Double, ByVal originStartY As Double, ByVal originEndX As Double, ByVal originEndY As Double _
                                     , ByVal targetStartX As Double, ByVal targetStartY As Double, ByVal targetEndX As Double, ByVal targetEndY As Double) As Boolean
        Dim SourceLen(1), TargetLen(1) As Double
        Dim tmpResult As Double

        SourceLen(0) = originEndX - originStartX
        SourceLen(1) = originEndY - originStartY
        TargetLen(0) = targetEndX - targetStartX
        TargetLen(1) = targetEndY - targetStartY

        GetUnitVector2d(SourceLen(0), SourceLen(1), SourceLen(0), SourceLen(1))
        GetUnitVector2d(TargetLen(0), TargetLen(1), TargetLen(0), TargetLen(1))

        tmpResult = Math.Round(GetInnerProduct2d(SourceLen(0), SourceLen(1), TargetLen(0), TargetLen(1)), 6)
        If Math.Abs(tmpResult) = 1 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Dot product of P and Q; for two unit vectors it is the cosine of the angle between them.
    ''' </summary>
    Public Function GetInnerProduct2d(ByVal Px As Double, ByVal Py As Double, ByVal Qx As Double, ByVal Qy As Double) As Double
        Return Px * Qx + Py * Qy
    End Function
    ''' <summary>
    ''' Scales (x, y) to length 1. A zero vector divides 0 by 0 and yields NaN components, and NaN
    ''' then fails the ±1 test in CompareLinear2d.
    ''' </summary>
    Public Sub GetUnitVector2d(ByVal x As Double, ByVal y As Double, ByRef Ux As Double, ByRef Uy As Double)
        Dim CompareLength As Double

        CompareLength = Math.Sqrt(x ^ 2 + y ^ 2)
        Ux = x / CompareLength
        Uy = y / CompareLength
    End Sub

    ''' <summary>
    ''' Writes the attributes that later passes read back by name: Axis (1 to 3), Location (the MCP
    ''' value for that axis), BaseLine (True for the first system) and CopyedLine, which is False
    ''' here.
    ''' </summary>
    Private Sub AddLine2dAttribute(ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal drawingItem As DrawingItem)
        ModCommon.SetAttrValueWithAttrSets(Line2d.AttributeSets, ModCommon.AddAttrName.Axis, drawingItem.Axis)
        ModCommon.SetAttrValueWithAttrSets(Line2d.AttributeSets, ModCommon.AddAttrName.Location, drawingItem.Location)
        ModCommon.SetAttrValueWithAttrSets(Line2d.AttributeSets, ModCommon.AddAttrName.BaseLine, drawingItem.isBase)
        ModCommon.SetAttrValueWithAttrSets(Line2d.AttributeSets, ModCommon.AddAttrName.CopyedLine, False)
    End Sub

    ''' <summary>
    ''' Sets the line's length from the view's size. The base value is the geometric mean of the
    ''' view's width and height in view coordinates, times MCPOptionSet.LengthFactor. It is then
    ''' raised by 1% per Dimension step and 0.25% per axis index, so lines from different systems
    ''' and axes get different lengths.
    ''' </summary>
    Private Sub SetZoomLine2d(ByVal DrawingView As SolidEdgeDraft.DrawingView, ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal Dimension As ModCommon.DimensionType)
        Dim viewScale As Double
        Dim nAxis As Integer
        Dim ARR_RangeMinPoint(1) As Double
        Dim ARR_RangeMaxPoint(1) As Double
        Dim ARR_ViewMinPoint(1) As Double
        Dim ARR_ViewMaxPoint(1) As Double

        DrawingView.Range(ARR_RangeMinPoint(0), ARR_RangeMinPoint(1), ARR_RangeMaxPoint(0), ARR_RangeMaxPoint(1))
        DrawingView.SheetToView(ARR_RangeMinPoint(0), ARR_RangeMinPoint(1), ARR_ViewMinPoint(0), ARR_ViewMinPoint(1))
        DrawingView.SheetToView(ARR_RangeMaxPoint(0), ARR_RangeMaxPoint(1), ARR_ViewMaxPoint(0), ARR_ViewMaxPoint(1))
        ' For example, a view 0.2 wide and 0.05 tall gives sqrt(0.2 × 0.05) = 0.1.
        viewScale = Math.Sqrt(((ARR_ViewMaxPoint(0) - ARR_ViewMinPoint(0)) * (ARR_ViewMaxPoint(1) - ARR_ViewMinPoint(1))))
        viewScale = Math.Round(viewScale, 14)
        '--------------------------------------------------------------------------------------------------------------------
        viewScale = viewScale * ModCommon.MCPOptionSet.LengthFactor
        ' With a LengthFactor of 1.5, the 0.1 above becomes 0.15, and RoundDown with "+" then
        ' lifts it one 1e-14 step.
        viewScale = RoundDown(viewScale, 14, "+")

        '위 코드 사용시 Drawing Viewer 확대비율 막대생성 반영
        nAxis = ModCommon.GetAttrValue(Line2d.AttributeSets, "Axis", 0, "")
        ' Multiplier examples: Dimension 0 with axis 1 gives 1.0025, and Dimension 2 with axis 3
        ' gives 1.0275, turning 0.15 into about 0.154125. The result is then truncated at 14
        ' places.
        viewScale = viewScale * (1 + 0.01 * Dimension + 0.0025 * nAxis)
        viewScale = RoundDown(viewScale, 14, "-")

        SetZoomLine2dByLength(Line2d, viewScale)
        Erase ARR_RangeMinPoint
        Erase ARR_RangeMaxPoint
    End Sub
    ''' <summary>
    ''' Floors rNum at rPos decimal places and, when _char is "+", adds one step after flooring. For
    ''' example, RoundDown(1.234, 2, "+") is 1.24 and RoundDown(1.234, 2, "-") is 1.23. Int floors
    ''' toward negative infinity, so RoundDown(-1.234, 2, "-") is -1.24.
    ''' </summary>
    Private Function RoundDown(ByVal rNum As Double, ByVal rPos As Integer, ByVal _char As String) As Double
        RoundDown = rNum * (10 ^ rPos)
        RoundDown = Int(RoundDown)
        If _char = "+" Then RoundDown = RoundDown + 1
        RoundDown = RoundDown * (10 ^ -rPos)
    End Function

    ''' <summary>
    ''' Replaces the line with a segment of the given total length, centred on its current start
    ''' point and keeping its direction. For example, start (0, 0) and end (0.01, 0) with Length 0.2
    ''' become (-0.1, 0) to (0.1, 0). The original end point only supplies the direction.
    ''' </summary>
    Public Sub SetZoomLine2dByLength(ByRef seLine2d As SolidEdgeFrameworkSupport.Line2d, ByVal Length As Double)
        Dim Line2dGap(3) As Double
        Dim StartPoint(1) As Double
        Dim LineLength As Double
        Dim UnitVectorOfLine(1) As Double
        Dim NewLine2dGap(3) As Double

        Dim TargetAngle As Double
        Dim N As Integer

        seLine2d.GetStartPoint(Line2dGap(0), Line2dGap(1))
        seLine2d.GetEndPoint(Line2dGap(2), Line2dGap(3))
        TargetAngle = seLine2d.Angle
        For N = 0 To 3
            Line2dGap(N) = Math.Round(Line2dGap(N), 14)
        Next N

        StartPoint(0) = Line2dGap(0)
        StartPoint(1) = Line2dGap(1)

        Dim x As Double
        Dim y As Double
        x = Line2dGap(2) - Line2dGap(0)
        y = Line2dGap(3) - Line2dGap(1)

        LineLength = Math.Sqrt(x ^ 2 + y ^ 2)
        UnitVectorOfLine(0) = x / LineLength
        UnitVectorOfLine(1) = y / LineLength

        NewLine2dGap(0) = StartPoint(0) - (UnitVectorOfLine(0) * Length / 2)
        NewLine2dGap(1) = StartPoint(1) - (UnitVectorOfLine(1) * Length / 2)
        NewLine2dGap(2) = StartPoint(0) + (UnitVectorOfLine(0) * Length / 2)
        NewLine2dGap(3) = StartPoint(1) + (UnitVectorOfLine(1) * Length / 2)

        For N = 0 To 3
            NewLine2dGap(N) = Math.Round(NewLine2dGap(N), 14)
        Next N

        seLine2d.SetStartPoint(NewLine2dGap(0), NewLine2dGap(1))
        seLine2d.SetEndPoint(NewLine2dGap(2), NewLine2dGap(3))
        seLine2d.Angle = TargetAngle

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Searches an assembly tree depth-first for the document named by the last path segment. The
    ''' real result is stored in the module field SelectedModelDocument, and the return values of
    ''' recursive calls are ignored. At each level, MapPath is split on "/", occurrence document
    ''' names are matched against segment 1, and the remaining segments are passed on with a leading
    ''' "/".
    ''' </summary>
    Private Function getSelectedModelDocument(ByRef seModelDocument As Object, ByVal MapPath As String) As Object 'Variant
        ' Check Model's part or assembly and get source document with filename path (이름으로 찾자)
        'If the type of Model is part, return modeldocument
        'If the type of Model is assembly, Loop below
        Dim lngPath As Integer
        Dim strModelPath As String
        Dim objFindMCPItem As SolidEdgeAssembly.Occurrence
        Dim Arr_Paths() As String
        Dim stFirstNode As String
        Dim stFilePath As String = ""
        Dim stFileName As String
        ' Trace for "Top.asm/Sub.asm/Part.par": stFileName is Part.par and stFilePath is
        ' "/Part.par". Top matches its occurrence named Sub.asm and recurses with "/Part.par",
        ' which splits into an empty segment 0 and Part.par. Inside Sub, the occurrence named
        ' Part.par is the last segment, so it is stored.
        Arr_Paths = Split(MapPath, "/")
        If Arr_Paths.Length = 1 Then
            stFirstNode = Arr_Paths(0)
        Else
            stFirstNode = Arr_Paths(1)
        End If
        stFileName = Arr_Paths(UBound(Arr_Paths))
        ' Rebuilds segments 2 onward with a leading "/". The next level's Split then yields an
        ' empty first element, which puts its target at index 1 again.
        If UBound(Arr_Paths) > 1 Then
            For lngPath = 2 To UBound(Arr_Paths)
                stFilePath = stFilePath & "/" & Arr_Paths(lngPath)
            Next
        End If

        ' Once any branch has stored a result, every further call returns immediately. The value
        ' returned here is the argument, not the stored document.
        If SelectedModelDocument Is Nothing = False Then
            getSelectedModelDocument = seModelDocument
            Exit Function
        End If

        ' Check ServerName as Balloon's Filename
        If seModelDocument.Name = stFileName Then
            ' A document whose own name equals the last segment ends the search. A one-segment
            ' path therefore resolves only when the top document has that name; otherwise index 1
            ' is read and any exception goes to the caller's Try.
            SelectedModelDocument = seModelDocument
            getSelectedModelDocument = SelectedModelDocument
            Exit Function
        End If

        ' Names are matched exactly. When several occurrences share a name, each is searched in
        ' turn until one yields a result, because the loop continues while the field stays
        ' Nothing.
        For Each objFindMCPItem In seModelDocument.Occurrences
            If objFindMCPItem.OccurrenceDocument.Name = Arr_Paths(1) Then
                '찾은것이 최종depth가 아닌 경우 Ocdument 로 Recall To Loop 
                If UBound(Arr_Paths) = 1 Then
                    SelectedModelDocument = objFindMCPItem.OccurrenceDocument
                    getSelectedModelDocument = SelectedModelDocument
                    Exit Function
                Else
                    getSelectedModelDocument(objFindMCPItem.OccurrenceDocument, stFilePath)
                End If
            End If
            If SelectedModelDocument Is Nothing = False Then
                getSelectedModelDocument = SelectedModelDocument
                Exit Function
            End If
            Application.DoEvents()
        Next
    End Function

    ''' <summary>
    ''' Prunes the group in place in three steps. First, every line without a perpendicular car line
    ''' is deleted from the sheet and removed, and the pass notes whether any of those lines was
    ''' flagged BaseLine. Second, for each collinear pair found by AskComLinear, the shorter line is
    ''' deleted. Last, entries that can no longer be read are removed.
    ''' </summary>
    Private Sub ClearSameLinearLines2d(ByVal colLine2d As Collection)
        Dim LineItem As SolidEdgeFrameworkSupport.Line2d
        Dim Line2 As SolidEdgeFrameworkSupport.Line2d
        Dim tmpDouble As Double

        Dim lngItem As Integer
        Dim lngItem2 As Integer
        Dim Baseline_exist As Boolean

        ' Iterates backwards so that indexes stay valid while entries are removed.
        For lngItem = colLine2d.Count To 1 Step -1
            'Line2d 개별 확인 (1) Compare 대상 존재 (2)
            If getDivisorItem(colLine2d, colLine2d.Item(lngItem)) Is Nothing Then
                '동일선상에 존재하지 않는 선분인 경우 
                'Baseline_exist 이 true 인 경우, Line2d 삭제(없애야 모양정보 남김) 전에 새로운 Line2d에 모양정보 복사,상위로 변경(true로)
                If GetAttrValue(colLine2d.Item(lngItem).AttributeSets, "BaseLine", 3, "") = True Then
                    Baseline_exist = True
                End If
                colLine2d.Item(lngItem).Delete()
                colLine2d.Remove(lngItem)
            End If
            Application.DoEvents()
        Next

        '================================================================ check invalid Line2d
        For lngItem = colLine2d.Count To 1 Step -1
            Try
                Line2 = colLine2d.Item(lngItem)
                tmpDouble = Line2.Angle
            Catch ex As Exception
            End Try
            Application.DoEvents()
        Next
        '================================================================================================
        For lngItem = colLine2d.Count To 1 Step -1
            ' Lines deleted in this pass stay in the collection until the end. Reads on them fail
            ' and are caught, so they drop out of later comparisons.
            LineItem = colLine2d.Item(lngItem)
            For lngItem2 = colLine2d.Count To 1 Step -1
                If lngItem = lngItem2 Then
                Else

                    Try
                        Line2 = colLine2d.Item(lngItem2)
                        If AskComLinear(LineItem, Line2) Then
                            ' Lengths are compared after rounding to SignifiantFigures places.
                            ' When the two lengths are equal, Line2 is the one deleted.
                            If Math.Round(LineItem.Length, ModCommon.MCPOptionSet.SignifiantFigures) >= Math.Round(Line2.Length, ModCommon.MCPOptionSet.SignifiantFigures) Then
                                ' The base flag moves to the surviving line only when that line is
                                ' strictly longer and the first step removed no base line. On
                                ' equal lengths, Line2 is deleted and its flag is lost.
                                If GetAttrValue(Line2.AttributeSets, "BaseLine", 3, "") = True _
                                    And Baseline_exist = False _
                                    And Math.Round(LineItem.Length, ModCommon.MCPOptionSet.SignifiantFigures) > Math.Round(Line2.Length, ModCommon.MCPOptionSet.SignifiantFigures) Then
                                    'Copy Att 이후 삭제
                                    SetAttrValueWithAttrSets(LineItem.AttributeSets, ModCommon.AddAttrName.BaseLine, True)
                                End If
                                Line2.Delete()
                            Else
                                If GetAttrValue(LineItem.AttributeSets, "BaseLine", 3, "") = True _
                                    And Baseline_exist = False _
                                    And Math.Round(Line2.Length, ModCommon.MCPOptionSet.SignifiantFigures) > Math.Round(LineItem.Length, ModCommon.MCPOptionSet.SignifiantFigures) Then
                                    'Copy Att 이후 삭제
                                    SetAttrValueWithAttrSets(Line2.AttributeSets, ModCommon.AddAttrName.BaseLine, True)
                                End If
                                LineItem.Delete()
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
                Application.DoEvents()
            Next
            Application.DoEvents()
        Next
        '================================================================ check invalid Line2d
        For lngItem = colLine2d.Count To 1 Step -1
            ' Removes every entry whose Angle can no longer be read, such as the lines deleted in
            ' the pairwise step.
            Try
                Line2 = colLine2d.Item(lngItem)
                tmpDouble = Line2.Angle
            Catch ex As Exception
                colLine2d.Remove(lngItem)
            End Try
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Returns True when two sheet lines lie on the same infinite line. Their rounded unit
    ''' directions must have a dot product of ±1, and both end points of one line must fit y = A·x +
    ''' B of the other within 0.0001. It returns False for Nothing arguments or when reading either
    ''' line fails.
    ''' </summary>
    Private Function AskComLinear(ByVal SourceLine2d As SolidEdgeFrameworkSupport.Line2d, ByVal TargetLine2d As SolidEdgeFrameworkSupport.Line2d) As Boolean
        Dim Source_Gap(3), Target_Gap(3) As Double
        Dim targetPoint(3) As Double

        Dim Base_Angle As Double
        Dim Target_Angle As Double

        Dim Base_UnitVector(1), Target_UnitVector(1) As Double 'InnerProduct Factor,Original Factor
        Dim SourceLengh, TargetLength As Double
        Dim InnerProduct As Double

        If SourceLine2d Is Nothing Or TargetLine2d Is Nothing Then
            AskComLinear = False
            Exit Function
        End If

        Try
            Base_Angle = Math.Round(SourceLine2d.Angle, ModCommon.MCPOptionSet.SignifiantFigures)
            Target_Angle = Math.Round(TargetLine2d.Angle, ModCommon.MCPOptionSet.SignifiantFigures)

            SourceLine2d.GetStartPoint(Source_Gap(0), Source_Gap(1))
            SourceLine2d.GetEndPoint(Source_Gap(2), Source_Gap(3))
            TargetLine2d.GetStartPoint(Target_Gap(0), Target_Gap(1))
            TargetLine2d.GetEndPoint(Target_Gap(2), Target_Gap(3))
        Catch ex As Exception
            Return False
        End Try

        For N = 0 To 3
            Source_Gap(N) = Math.Round(Source_Gap(N), ModCommon.MCPOptionSet.SignifiantFigures)
            Target_Gap(N) = Math.Round(Target_Gap(N), ModCommon.MCPOptionSet.SignifiantFigures)
        Next N

        Dim SourceVector(1), TargetVector(1) As Double

        SourceVector(0) = Source_Gap(2) - Source_Gap(0)
        SourceVector(1) = Source_Gap(3) - Source_Gap(1)
        TargetVector(0) = Target_Gap(2) - Target_Gap(0)
        TargetVector(1) = Target_Gap(3) - Target_Gap(1)

        SourceLengh = Math.Sqrt(SourceVector(0) ^ 2 + SourceVector(1) ^ 2)
        TargetLength = Math.Sqrt(TargetVector(0) ^ 2 + TargetVector(1) ^ 2)

        For i = 0 To 1
            SourceVector(i) = SourceVector(i) / SourceLengh
            TargetVector(i) = TargetVector(i) / TargetLength
        Next i
        InnerProduct = Math.Round(SourceVector(0) * TargetVector(0) + SourceVector(1) * TargetVector(1), ModCommon.MCPOptionSet.SignifiantFigures)

        If Math.Abs(InnerProduct) = 1 Then
            'Judge whether two linear is y-axis collinear or x-axis collinear
            If Math.Round(Math.Abs(SourceLine2d.Angle), ModCommon.MCPOptionSet.SignifiantFigures) = Math.Round((Math.PI / 2), ModCommon.MCPOptionSet.SignifiantFigures) And Math.Round(Math.Abs(TargetLine2d.Angle), ModCommon.MCPOptionSet.SignifiantFigures) = Math.Round((Math.PI / 2), ModCommon.MCPOptionSet.SignifiantFigures) Then
                ' Exception
                If Source_Gap(0) = Target_Gap(0) Then
                    AskComLinear = True
                    Exit Function
                End If
            End If
            ' Two vertical lines at different x are parallel but apart, so this is False. Two
            ' lines at ±π/2 that share a start x were already accepted just above.
            If Source_Gap(0) = Source_Gap(2) And Target_Gap(0) = Target_Gap(2) And Source_Gap(0) <> Target_Gap(0) Then
                AskComLinear = False
                Exit Function
            End If
            Dim eFactor() As Double

            ' The equation is always built from the non-vertical line. When the source is
            ' vertical, the target supplies A and B and the source's points are tested. For
            ' example, source (0,0)-(2,1) gives A 0.5 and B 0. A target (4,2)-(6,3) fits exactly,
            ' so the result is True, while an end at (4,2.001) misses by 0.001 and gives False.
            If Source_Gap(0) = Source_Gap(2) Then
                get1DegreeEquationFactorWith2Points(Target_Gap(0), Target_Gap(1), Target_Gap(2), Target_Gap(3), eFactor)
                For i = 0 To 3
                    targetPoint(i) = Source_Gap(i)
                Next i
            Else
                get1DegreeEquationFactorWith2Points(Source_Gap(0), Source_Gap(1), Source_Gap(2), Source_Gap(3), eFactor)
                For i = 0 To 3
                    targetPoint(i) = Target_Gap(i)
                Next i
            End If

            ' Each end point's y may differ from A·x + B by at most 0.0001.
            If Math.Abs(targetPoint(1) - (Math.Round(eFactor(0) * targetPoint(0) + eFactor(1), ModCommon.MCPOptionSet.SignifiantFigures))) <= 0.0001 _
                And Math.Abs(targetPoint(3) - (Math.Round(eFactor(0) * targetPoint(2) + eFactor(1), ModCommon.MCPOptionSet.SignifiantFigures))) <= 0.0001 Then
                AskComLinear = True
            Else
                AskComLinear = False
            End If

        Else
            AskComLinear = False
        End If

    End Function

    ''' <summary>
    ''' Fits y = A·x + B through two points, rounding each factor to SignifiantFigures places, and
    ''' resizes eFactor to two elements. For example, (0,1) and (2,5) give A = (1-5)/(0-2) = 2 and B
    ''' = 1 - 2·0 = 1.
    ''' </summary>
    Private Sub get1DegreeEquationFactorWith2Points(ByVal X1 As Double, ByVal Y1 As Double, _
                                                                                               ByVal X2 As Double, ByVal Y2 As Double, _
                                                                                               ByRef eFactor() As Double)
        ' Return value
        '   Equation Factor As Double()
        ReDim eFactor(1)
        ' Equal x values raise error 1001, since the slope would divide by zero.
        If X1 = X2 Then Err.Raise(1001, , "Division by Zero")
        ' Build the 2 factors of an equation : Y=AX+B where A is ratio=Dy/Dx and B is translation
        eFactor(0) = Math.Round((Y1 - Y2) / (X1 - X2), ModCommon.MCPOptionSet.SignifiantFigures)
        eFactor(1) = Math.Round(Y1 - (eFactor(0) * X1), ModCommon.MCPOptionSet.SignifiantFigures)
    End Sub
    ''' <summary>
    ''' Collects the model's MCP coordinate systems in drawing order and reports through isOldVer
    ''' which layout was found. In the newer layout, a "[MCP]" system with a true MCP attribute
    ''' gives a count in its "index" attribute; the systems tagged index 0 up to count-1 are added
    ''' in that order, and the "[MCP]" system is added last. In the older layout, every system whose
    ''' name starts with 1D, 2D or 3D is added in document order.
    ''' </summary>
    Private Function getMCPCoordinateSystem(ByRef MCPDocument As Object, ByRef isOldVer As Boolean) As Collection
        Dim objCoordinateSystem As SolidEdgePart.CoordinateSystem
        Dim lngCount As Integer
        Dim lngCount2 As Integer
        Dim colTmpMCPCoordinate As New Collection
        Dim seCoordinateSystems As SolidEdgePart.CoordinateSystems
        Dim intCount As Integer
        Dim nIndex As Integer
        Dim nCount As Integer
        seCoordinateSystems = MCPDocument.CoordinateSystems

        For nIndex = 1 To seCoordinateSystems.Count
            ' When several system names end in "[MCP]", the last one is used; with none, the
            ' systems are read as the old layout below.
            If Right(seCoordinateSystems.Item(nIndex).Name, 5) = "[MCP]" Then
                objCoordinateSystem = seCoordinateSystems.Item(nIndex)
            End If
            Application.DoEvents()
        Next

        If objCoordinateSystem IsNot Nothing AndAlso ModCommon.GetAttrValue(objCoordinateSystem.AttributeSets, "MCP", 0, "") = True Then
            'this source get MCP attribute Coordinate in order(1D,2D,3D Sequently)
            isOldVer = False
            intCount = ModCommon.GetAttrValue(objCoordinateSystem.AttributeSets, "index", 0, "")
            Dim nTempIndex As Integer = -1
            ' For each index value, the first system carrying that value is added. An index with
            ' no matching system is skipped, so the collection can be shorter than the count.
            For nIndex = 0 To intCount - 1
                For nCount = 1 To seCoordinateSystems.Count
                    nTempIndex = ModCommon.GetAttrValue(seCoordinateSystems.Item(nCount).AttributeSets, "index", -1, "")
                    If nTempIndex = nIndex Then
                        colTmpMCPCoordinate.Add(seCoordinateSystems.Item(nCount), seCoordinateSystems.Item(nCount).Name)
                        Exit For
                    End If
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next
            colTmpMCPCoordinate.Add(objCoordinateSystem, objCoordinateSystem.Name)
        Else
            '----------------------------------------------------------------------------------
            isOldVer = True
            'this source get Dimension Coordinate in original order
            For nIndex = 1 To seCoordinateSystems.Count
                If Left(seCoordinateSystems.Item(nIndex).Name, 2) = "1D" Or Left(seCoordinateSystems.Item(nIndex).Name, 2) = "2D" Or Left(seCoordinateSystems.Item(nIndex).Name, 2) = "3D" Then
                    colTmpMCPCoordinate.Add(seCoordinateSystems.Item(nIndex), seCoordinateSystems.Item(nIndex).Name)
                End If
                Application.DoEvents()
            Next
        End If

        ' When exactly two names start with 3D, or exactly two with 2D, the earlier of the two is
        ' removed. With 1D, 2D, 2D_Offset and 3D in that order, the 2D entry goes and 2D_Offset
        ' stays. Three or more names with one prefix are all kept.
        For lngCount = 3 To 2 Step -1
            intCount = 0
            For lngCount2 = 1 To colTmpMCPCoordinate.Count
                If Left(colTmpMCPCoordinate.Item(lngCount2).Name, 2) = lngCount & "D" Then
                    intCount = intCount + 1
                End If
                Application.DoEvents()
            Next
            If intCount = 2 Then
                For lngCount2 = 1 To colTmpMCPCoordinate.Count
                    If Left(colTmpMCPCoordinate.Item(lngCount2).Name, 2) = lngCount & "D" Then
                        colTmpMCPCoordinate.Remove(lngCount2)
                        Exit For
                    End If
                    Application.DoEvents()
                Next
            End If
            Application.DoEvents()
        Next
        Return colTmpMCPCoordinate
    End Function

    ''' <summary>
    ''' Fills ModCommon.MCPCoorInfo from the systems that getCoordinate finds by the names 1D, 2D,
    ''' 2D_Offset, 3D and 3D_Offset. Each stage reads its orientation relative to the stage before
    ''' it and overwrites Process, so the last stage found decides Process and Dimension. Fields of
    ''' stages that are not found are not written, so they keep their earlier values.
    ''' </summary>
    Private Sub getMCPInfo(ByRef Document As Object, ByVal isOldVersion As Boolean)
        Dim Line As Decimal
        Dim Order As Integer
        Dim seCoordinate3D_Direct As SolidEdgePart.CoordinateSystem
        Dim T, L, h As Double
        Dim seCoordinate1D As SolidEdgePart.CoordinateSystem
        Dim seCoordinate2D As SolidEdgePart.CoordinateSystem
        Dim seCoordinate2D_Offset As SolidEdgePart.CoordinateSystem
        Dim seCoordinate3D As SolidEdgePart.CoordinateSystem
        Dim seCoordinate3D_Offset As SolidEdgePart.CoordinateSystem
        Dim TRotate1 As Double, LRotate1 As Double, HRotate1 As Double
        Dim TRotate2 As Double, LRotate2 As Double, HRotate2 As Double
        Dim offset2D As Boolean
        With MCPCoorInfo
            '1D
            seCoordinate1D = getCoordinate(Document, "1D", False)
            Try
                If seCoordinate1D Is Nothing = False Then
                    ' The first three outputs are scaled by 1000 into T, L and h, so 0.25 becomes
                    ' 250.
                    seCoordinate1D.GetOrientation(T, L, h, TRotate1, LRotate1, HRotate1)
                    .T = T * 1000
                    .L = L * 1000
                    .h = h * 1000
                    .Process = ModCommon.MCP_Process.D1
                Else
                    seCoordinate1D = Nothing
                    seCoordinate2D = Nothing
                    seCoordinate2D_Offset = Nothing
                    seCoordinate3D = Nothing
                    seCoordinate3D_Offset = Nothing
                End If
            Catch ex As Exception
            End Try
            '================================================================
            '2D
            seCoordinate2D = getCoordinate(Document, "2D", False)
            If seCoordinate2D Is Nothing = False Then
                Try
                    ' Reads the rotation relative to 1D and converts it from radians to degrees.
                    ' Only the first nonzero value among T, L and H is kept, so a rotation of π/2
                    ' about L alone gives RotateAxis1 Axis_L and RotateAngle1 90.
                    seCoordinate2D.GetOrientation(, , , TRotate2, LRotate2, HRotate2, seCoordinate1D)
                    TRotate2 = TRotate2 * 180 / Math.PI
                    LRotate2 = LRotate2 * 180 / Math.PI
                    HRotate2 = HRotate2 * 180 / Math.PI
                    If TRotate2 <> 0 Then
                        .RotateAxis1 = ModCommon.AxisType.Axis_T
                        .RotateAngle1 = TRotate2
                    ElseIf LRotate2 <> 0 Then
                        .RotateAxis1 = ModCommon.AxisType.Axis_L
                        .RotateAngle1 = LRotate2
                    ElseIf HRotate2 <> 0 Then
                        .RotateAxis1 = ModCommon.AxisType.Axis_H
                        .RotateAngle1 = HRotate2
                    End If
                Catch ex As Exception
                End Try
                .Process = ModCommon.MCP_Process.D2
            Else
                seCoordinate1D = Nothing
                seCoordinate2D = Nothing
                seCoordinate2D_Offset = Nothing
                seCoordinate3D = Nothing
                seCoordinate3D_Offset = Nothing
            End If
            '2D_0ffset
            seCoordinate2D_Offset = getCoordinate(Document, "2D_Offset", False)
            '==================================================================================
            If seCoordinate2D_Offset Is Nothing = False Then
                Try
                    ' Reads the offset of 2D_Offset relative to 2D. The first nonzero value among
                    ' T, L and h, times 1000, becomes OffsetAxis1 and OffsetDistance1; for
                    ' example, L 0.05 gives Axis_L and 50.
                    seCoordinate2D_Offset.GetOrientation(T, L, h,,,, seCoordinate2D)
                    If T <> 0 Then
                        .OffsetAxis1 = ModCommon.AxisType.Axis_T
                        .OffsetDistance1 = T * 1000
                    ElseIf L <> 0 Then
                        .OffsetAxis1 = ModCommon.AxisType.Axis_L
                        .OffsetDistance1 = L * 1000
                    ElseIf h <> 0 Then
                        .OffsetAxis1 = ModCommon.AxisType.Axis_H
                        .OffsetDistance1 = h * 1000
                    End If
                Catch ex As Exception
                End Try
                offset2D = True
                .Process = ModCommon.MCP_Process.D2_Offseted
            End If
            '===================================================================================
            '3D
            seCoordinate3D = getCoordinate(Document, "3D", False)
            If seCoordinate3D Is Nothing = False Then
                Try
                    ' The 3D rotation is measured relative to 2D_Offset and reduced to one axis
                    ' the same way as the 2D rotation. offset2D then picks D3_D2_Offseted over D3.
                    seCoordinate3D.GetOrientation(, , , TRotate2, LRotate2, HRotate2, seCoordinate2D_Offset)
                Catch ex As Exception
                End Try
                TRotate2 = TRotate2 * 180 / Math.PI
                LRotate2 = LRotate2 * 180 / Math.PI
                HRotate2 = HRotate2 * 180 / Math.PI
                If TRotate2 <> 0 Then
                    .RotateAxis2 = ModCommon.AxisType.Axis_T
                    .RotateAngle2 = TRotate2
                ElseIf LRotate2 <> 0 Then
                    .RotateAxis2 = ModCommon.AxisType.Axis_L
                    .RotateAngle2 = LRotate2
                ElseIf HRotate2 <> 0 Then
                    .RotateAxis2 = ModCommon.AxisType.Axis_H
                    .RotateAngle2 = HRotate2
                End If
                If offset2D Then
                    .Process = ModCommon.MCP_Process.D3_D2_Offseted
                Else
                    .Process = ModCommon.MCP_Process.D3
                End If
            Else
                seCoordinate1D = Nothing
                seCoordinate2D = Nothing
                seCoordinate2D_Offset = Nothing
                seCoordinate3D = Nothing
                seCoordinate3D_Offset = Nothing
            End If
            '3D_Offset
            seCoordinate3D_Offset = getCoordinate(Document, "3D_Offset", False)
            If seCoordinate3D_Offset Is Nothing = False Then
                Try
                    ' 3D_Offset is measured from 3D, and offset2D chooses between
                    ' D3_Offseted_D2_Offseted and D3_Offseted.
                    seCoordinate3D_Offset.GetOrientation(T, L, h,,,, seCoordinate3D)
                Catch ex As Exception
                End Try
                If T <> 0 Then
                    .OffsetAxis2 = ModCommon.AxisType.Axis_T
                    .OffsetDistance2 = T * 1000
                ElseIf L <> 0 Then
                    .OffsetAxis2 = ModCommon.AxisType.Axis_L
                    .OffsetDistance2 = L * 1000
                ElseIf h <> 0 Then
                    .OffsetAxis2 = ModCommon.AxisType.Axis_H
                    .OffsetDistance2 = h * 1000
                End If
                If offset2D Then
                    .Process = ModCommon.MCP_Process.D3_Offseted_D2_Offseted
                Else
                    .Process = ModCommon.MCP_Process.D3_Offseted
                End If

            End If
            ' Maps the final Process to Dimension: D1 to D1, both 2D variants to D2, and all four
            ' 3D variants to D3.
            If .Process = ModCommon.MCP_Process.D1 Then
                .Dimension = ModCommon.DimensionType.D1
            ElseIf .Process = ModCommon.MCP_Process.D2 Or .Process = ModCommon.MCP_Process.D2_Offseted Then
                .Dimension = ModCommon.DimensionType.D2
            ElseIf .Process = ModCommon.MCP_Process.D3 Or .Process = ModCommon.MCP_Process.D3_D2_Offseted Or .Process = ModCommon.MCP_Process.D3_Offseted Or .Process = ModCommon.MCP_Process.D3_Offseted_D2_Offseted Then
                .Dimension = ModCommon.DimensionType.D3
            End If
        End With
    End Sub
#End Region
End Module
End Namespace
