' Builds a dimension balloon on a drawing view for a selected car line: a circle split by a
' horizontal rule, two text boxes, and, for lines not flagged as copies, a leader arrow plus an
' optional base label. The public CreateBalloon overloads check the selection and convert the
' click point into view coordinates. getBalloonInfo then reads the line's stored attributes into
' an info_Balloon, and CreateBalloonProcess draws and rotates the geometry on the view's own
' sheet. The axis labels StdAxisT/L/H are module state that only the seven-argument overload sets,
' and the drawing step reads them afterwards.
Imports System.Math
Imports SolidEdgeConstants
Namespace CarLine

Module modDrawBalloon
    Private Const PI As Double = 3.141592653589793
    ''' <summary>
    ''' Axis labels written into the balloon text. Only the seven-argument CreateBalloon assigns
    ''' them, so the three-argument overload uses whatever an earlier call left here, or Nothing if
    ''' none ran.
    ''' </summary>
    Private StdAxisT As String
    Private StdAxisL As String
    Private StdAxisH As String

    Public Sub CreateBalloon(ByVal Graphic As Object, ByVal x As Double, ByVal y As Double)
        If Graphic Is Nothing Then Exit Sub
        Dim msg As String
        ' A selection is rejected unless it is a 2D line and IsCarLine accepts it; both rejection
        ' paths show the same message and draw nothing.
        If Graphic.object.Type = SolidEdgeConstants.ObjectType.igLine2d Then
            If IsCarLine(Graphic.object) = False Then
                msg = "선택하신 라인은 Car Line이 아닙니다." & vbCrLf & "Car Line을 선택 하십시오."
                MsgBox(msg, MsgBoxStyle.Information, conErrorBoxTitle)

                Exit Sub
            End If
        Else
            msg = "선택하신 라인은 Car Line이 아닙니다." & vbCrLf & "Car Line을 선택 하십시오."
            MsgBox(msg, MsgBoxStyle.Information, conErrorBoxTitle)
            Exit Sub
        End If
        m_frmMain.lb_Notice.Text = "Balloon을 생성 합니다."
        Application.DoEvents()
        ' The click arrives in sheet coordinates, but the line geometry lives in its parent view,
        ' so the point is converted with SheetToView before the nearest line end is measured.
        Dim ActiveView As SolidEdgeDraft.DrawingView = Graphic.ImmediateParent
        Dim line2d As SolidEdgeFrameworkSupport.Line2d = Graphic.object
        Dim ActiveViewX, ActiveViewY As Double
        ActiveView.SheetToView(x, y, ActiveViewX, ActiveViewY)

        Dim BalloonInfo As info_Balloon = getBalloonInfo(ActiveView, line2d, ActiveViewX, ActiveViewY)
        CreateBalloonProcess(line2d, BalloonInfo)
        ' Crop is switched off after drawing, so the new balloon is not clipped by the view's crop
        ' region.
        ActiveView.Crop = False
        m_frmMain.lb_Notice.Text = "Balloon을 생성할 Car Line을 선택하십시오."
        Application.DoEvents()
        line2d = Nothing
        ActiveView = Nothing
    End Sub

    Public Sub CreateBalloon(ByVal Graphic As Object, ByVal x As Double, ByVal y As Double, ByVal strAxisT As String, ByVal strAxisL As String, ByVal strAxisH As String, ByVal form As Form)
        Dim msg As String
        Dim BolNeedsUnPin As Boolean = False

        If Graphic Is Nothing Then Exit Sub
        If Graphic.object.Type = SolidEdgeConstants.ObjectType.igLine2d Then
            If IsCarLine(Graphic.object) = False Then
                msg = "선택하신 라인은 Car Line이 아닙니다." & vbCrLf & "Car Line을 선택 하십시오."
                ' The form is unpinned while the message box is open so the box cannot end up
                ' hidden behind a topmost form, then it is pinned again.
                If form.TopMost = True Then
                    form.TopMost = False
                    BolNeedsUnPin = True
                End If
                MsgBox(msg, MsgBoxStyle.Information, conErrorBoxTitle)
                If BolNeedsUnPin = True Then
                    form.TopMost = True
                End If
                Exit Sub
            End If
        Else
            msg = "선택하신 라인은 Car Line이 아닙니다." & vbCrLf & "Car Line을 선택 하십시오."
            If form.TopMost = True Then
                form.TopMost = False
                BolNeedsUnPin = True
            End If
            MsgBox(msg, MsgBoxStyle.Information, conErrorBoxTitle)
            If BolNeedsUnPin = True Then
                form.TopMost = True
            End If
            Exit Sub
        End If
        ' Empty axis labels fall back to T, L and H before they are stored in the module fields
        ' that CreateBalloonProcess reads.
        If strAxisT = "" Then strAxisT = "T"
        If strAxisL = "" Then strAxisL = "L"
        If strAxisH = "" Then strAxisH = "H"
        StdAxisT = strAxisT
        StdAxisL = strAxisL
        StdAxisH = strAxisH

        ' Two equal labels would make two axes look identical in the balloon text, so the call
        ' stops without drawing anything.
        If StdAxisT = StdAxisL Or strAxisT = strAxisH Or StdAxisL = StdAxisH Then
            msg = "입력한 T,L,H값중 하나가 일치합니다." & vbCrLf & "다른 값으로 변경하신 후 선택 하십시오."
            If form.TopMost = True Then
                form.TopMost = False
                BolNeedsUnPin = True
            End If
            MsgBox(msg, MsgBoxStyle.Information, conErrorBoxTitle)
            If BolNeedsUnPin = True Then
                form.TopMost = True
            End If
            Exit Sub
        End If

        m_frmMain.lb_Notice.Text = "Balloon을 생성 합니다."
        GC.Collect()
        Application.DoEvents()
        Dim ActiveView As SolidEdgeDraft.DrawingView = Graphic.ImmediateParent, line2d As SolidEdgeFrameworkSupport.Line2d = Graphic.object
        Dim ActiveViewX, ActiveViewY As Double
        ActiveView.SheetToView(x, y, ActiveViewX, ActiveViewY)

        Dim BalloonInfo As info_Balloon = getBalloonInfo(ActiveView, line2d, ActiveViewX, ActiveViewY)
        CreateBalloonProcess(line2d, BalloonInfo)
        ActiveView.Crop = False
        m_frmMain.lb_Notice.Text = "Balloon을 생성할 Car Line을 선택하십시오."
        Application.DoEvents()
        line2d = Nothing
        ActiveView = Nothing
        ' Only this overload raises BolCreated after a successful draw.
        BolCreated = True
    End Sub

    ''' <summary>
    ''' Draws one balloon from the prepared info. The circle of radius BalloonSize sits just beyond
    ''' the line end nearest the click. The divider and the text boxes are then rotated by FittoCar
    ''' so the text stays readable. Unless the line is marked copied, a leader arrow is added at
    ''' right angles to the line.
    ''' </summary>
    Private Sub CreateBalloonProcess(ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal BalloonInfo As info_Balloon)
        Dim RevBolNum As Integer
        ' RevBolNum adds an extra half turn when the balloon is anchored at the line's end point
        ' instead of its start point.
        If BalloonInfo.Reverse = True Then
            RevBolNum = 1
        Else
            RevBolNum = 0
        End If

        '기타
        Dim BalloonSize As Double, TargetAngle As Double, FittoCar As Double
        ' Size is SizeFactor×1000, so this reduces to SizeFactor / Scale / 2, a radius in view
        ' units that prints at SizeFactor across. For example, SizeFactor 0.01 at scale 0.5 gives
        ' a radius of 0.01.
        BalloonSize = BalloonInfo.Size / 1000 / BalloonInfo.Scale / 2
        ' Anchored at the start point, the balloon points opposite to the line (Angle+π). Anchored
        ' at the end point, it points along the line (Angle+2π, which folds back to Angle). With a
        ' line at angle 0 and the start point nearer, TargetAngle is π, so the circle sits to the
        ' left, touching the start point.
        TargetAngle = BalloonInfo.Angle + PI + (PI * RevBolNum)

        TargetAngle = RemoveCycle(TargetAngle)

        '점선 생성(이미지 화살표 생성을 위해)
        Dim rLine2d As SolidEdgeFrameworkSupport.Line2d
        Dim CenterX, CenterY As Double

        Dim objCarline As SolidEdgeFrameworkSupport.Line2d, objCarlineCircle As SolidEdgeFrameworkSupport.Circle2d
        Dim objArrowLine2d(2) As SolidEdgeFrameworkSupport.Line2d
        Dim objTextBoxes As SolidEdgeFrameworkSupport.TextBoxes, objTextBox1 As SolidEdgeFrameworkSupport.TextBox, objTextBox2 As SolidEdgeFrameworkSupport.TextBox, txtBase As SolidEdgeFrameworkSupport.TextBox = Nothing
        ' getBalloonInfo always sizes Point, so this guard only matters for other callers; they
        ' get an anchor at 0,0.
        If BalloonInfo.Point Is Nothing Then
            ReDim BalloonInfo.Point(1)
        End If
        ' A temporary line of length BalloonSize from the anchor gives the circle centre at its
        ' end point; the line is deleted right after its end is read.
        rLine2d = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(BalloonInfo.Point(0), BalloonInfo.Point(1), TargetAngle, BalloonSize)

        rLine2d.GetEndPoint(CenterX, CenterY)
        rLine2d.Delete()
        rLine2d = Nothing
        objCarline = BalloonInfo.sheet.Lines2d.AddBy2Points(CenterX - BalloonSize, CenterY, CenterX + BalloonSize, CenterY)
        objCarlineCircle = BalloonInfo.sheet.Circles2d.AddByCenterRadius(CenterX, CenterY, BalloonSize)


        setCarLineStyle(objCarline)
        setCarLineStyle(objCarlineCircle)

        GC.Collect()
        Application.DoEvents()

        '문자 Text 박스 생성 ===========================================================

        objTextBoxes = BalloonInfo.sheet.TextBoxes
        ' The upper box spans from 0.8 radii above the centre down to the centre. The lower box
        ' spans from 0.1 to 0.9 radii below it. Both are as wide as the circle.
        objTextBox1 = objTextBoxes.AddByTwoPoints(CenterX - BalloonSize, CenterY + BalloonSize * 0.8, 0, CenterX + BalloonSize, CenterY, 0)

        objTextBox2 = objTextBoxes.AddByTwoPoints(CenterX - BalloonSize, CenterY - BalloonSize * 0.1, 0, CenterX + BalloonSize, CenterY - BalloonSize * 0.9, 0)

        GC.Collect()
        Application.DoEvents()

        '문자 설정 ===========================================================
        Dim txtX1, txtY1, txtZ1, txtX3, txtY3, txtZ3 As Double, txtX4, txtY4, txtZ4 As Double
        ' Stored axis codes may be numeric (1, 2, 3) or letters (T, L, H); either form maps to the
        ' configured label. Any other value is left unchanged.
        Select Case BalloonInfo.Axis
            Case "1"
                BalloonInfo.Axis = StdAxisT
            Case "2"
                BalloonInfo.Axis = StdAxisL
            Case "3"
                BalloonInfo.Axis = StdAxisH
            Case "T"
                BalloonInfo.Axis = StdAxisT
            Case "L"
                BalloonInfo.Axis = StdAxisL
            Case "H"
                BalloonInfo.Axis = StdAxisH
        End Select

        ' With this option set, values are shown divided by 100; for example a Location of 2500 is
        ' printed as 25.
        If MCPOptionSet.ChangeBalloonValue Then
            BalloonInfo.Location = CDbl(BalloonInfo.Location) / 100
            BalloonInfo.Offset = BalloonInfo.Offset / 100
        End If

        If BalloonInfo.Base = True Then
            objTextBox1.Text = BalloonInfo.Location
            objTextBox2.Text = BalloonInfo.Axis
        Else
            '편차 Balloon의 경우 문자열에 REF## 의 텍스트가 존재하면 임의로 지정된 Text의 Text 속성을 따른다.
            Try
                Dim ActiveSheet As SolidEdgeDraft.Sheet = BalloonInfo.sheet.Parent.ActiveSheet
                Dim RefText As String
                If Len(BalloonInfo.RefText) > 0 Then
                    RefText = BalloonInfo.RefText
                Else
                    RefText = "REF" & Get_REFtext(ActiveSheet)
                    SetAttrValueWithAttrSets(Line2d.AttributeSets, AddAttrName.RefText, RefText)
                End If

                ' The radio button only swaps which half of the circle shows the offset and which
                ' shows the REF label.
                If m_frmMain.rb_balloonPrintType_1.Checked Then
                    objTextBox1.Text = CStr(BalloonInfo.Offset)
                    objTextBox2.Text = RefText
                Else
                    objTextBox1.Text = RefText
                    objTextBox2.Text = CStr(BalloonInfo.Offset)
                End If
                ' A negative offset flips the arrow side, the same flip getBalloonInfo applies for
                ' a negative location.
                If BalloonInfo.Offset < 0 Then
                    If BalloonInfo.Direction = ZeroDirection.dirLeft Then
                        BalloonInfo.Direction = ZeroDirection.dirRight
                    Else
                        BalloonInfo.Direction = ZeroDirection.dirLeft
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, conErrorBoxTitle)
            End Try

        End If
        With objTextBox1
            .Height = BalloonSize * 0.8
        End With
        With objTextBox2
            .Height = BalloonSize * 0.8
        End With

        ' Both boxes are restyled around points 0.4 radii above and below the centre, with size 2r
        ' × 0.8r, matching the halves created above.
        SetTextBoxStyle(objTextBox1, BalloonSize, BalloonInfo.Scale, CenterX, CenterY + BalloonSize * 0.4, BalloonSize * 2, BalloonSize * 0.8, False)
        SetTextBoxStyle(objTextBox2, BalloonSize, BalloonInfo.Scale, CenterX, CenterY - BalloonSize * 0.4, BalloonSize * 2, BalloonSize * 0.8, False)

        m_frmMain.lb_Notice.Text = "Balloon의 유효성을 확인 합니다."
        GC.Collect()
        Application.DoEvents()

        ' FittoCar keeps the divider and text within a quarter turn of horizontal. At TargetAngle
        ' π nothing rotates. Between π/4 and 3π/4 (or the matching negative band), a quarter turn
        ' is removed: π/3 becomes −π/6 and π/2 becomes 0. Beyond 3π/4 in either direction, a half
        ' turn is removed or added: 2.8 gives 2.8−π ≈ −0.34, or 2.8+π, which is the same
        ' orientation. Angles within ±π/4 are used as they are.
        If Round(TargetAngle, MCPOptionSet.SignifiantFigures) = Round(PI, MCPOptionSet.SignifiantFigures) Then
            FittoCar = 0
        ElseIf TargetAngle < 2.356194490192345 And TargetAngle >= 0.7853981633974483 _
            Or TargetAngle >= -2.356194490192345 And TargetAngle < -0.7853981633974483 Then
            If BalloonInfo.Reverse = True Then
                If TargetAngle > 0 Then
                    FittoCar = TargetAngle - (PI / 2)
                Else
                    FittoCar = TargetAngle + (PI / 2)
                End If
            Else
                If TargetAngle > 0 Then
                    FittoCar = TargetAngle - (PI / 2)
                Else
                    FittoCar = TargetAngle + (PI / 2)
                End If
            End If
        ElseIf TargetAngle >= 2.356194490192345 Or TargetAngle < -0.7853981633974483 Then
            If BalloonInfo.Reverse = True Then
                FittoCar = TargetAngle - PI
            Else
                FittoCar = TargetAngle + PI
            End If
        Else
            FittoCar = TargetAngle
        End If

        System.Windows.Forms.Application.DoEvents()
        ' The circle is not rotated because it looks the same at any angle; only the divider and
        ' the text boxes turn about the centre.
        objCarline.Rotate(FittoCar, CenterX, CenterY)
        objTextBox1.Rotate(FittoCar, CenterX, CenterY)
        objTextBox2.Rotate(FittoCar, CenterX, CenterY)
        objTextBox1.GetOrigin(txtX1, txtY1, txtZ1)

        objTextBox2.GetOrigin(txtX3, txtY3, txtZ3)
        ' The midpoint of the two rotated text origins becomes the anchor for the extra base
        ' label.
        txtX4 = (txtX1 + txtX3) / 2
        txtY4 = (txtY1 + txtY3) / 2
        txtZ4 = (txtZ1 + txtZ3) / 2

        ' Copied lines get only the circle and text; the base label and the arrow are skipped.
        If BalloonInfo.Copyed = False Then
            If BalloonInfo.Base = True Then
                With objTextBox1
                    txtBase = objTextBoxes.AddByHtWdAng(txtX4, txtY4, txtZ4, .Height, .Width, .RotationAngle)
                End With
                ' The base label reads "-100 / axis" when the location is zero and "0 / axis"
                ' otherwise; only the first case copies the lower box's width.
                If CDbl(BalloonInfo.Location) = 0 Then
                    txtBase.Text = "-100" & " / " & BalloonInfo.Axis
                    txtBase.Width = objTextBox2.Width
                Else
                    txtBase.Text = "0" & " / " & BalloonInfo.Axis
                End If
                txtBase.Height = objTextBox2.Height


                SetTextBoxStyle(txtBase, BalloonSize, BalloonInfo.Scale, txtX4 + objTextBox1.Width / 2, txtY4 - objTextBox1.Height / 2, objTextBox1.Width, objTextBox1.Height, True)
            End If

            GC.Collect()
            Application.DoEvents()

            '화살표 생성 ===========================================================
            '시작점을 정하기
            Dim MainLine2d As SolidEdgeFrameworkSupport.Line2d
            Dim StartPointX, EndPointX, StartPointY, EndPointY As Double
            Dim UpArrowAngle As Double

            Dim ArcDirection As Integer

            ' The arrow goes a quarter turn to one side of TargetAngle. Either dirLeft without
            ' Reverse or dirRight with Reverse picks the clockwise side; every other combination
            ' picks the counter-clockwise side.
            If BalloonInfo.Direction = ZeroDirection.dirLeft And BalloonInfo.Reverse = False Or BalloonInfo.Direction = ZeroDirection.dirRight And BalloonInfo.Reverse = True Then
                UpArrowAngle = TargetAngle - (PI / 2)
            Else
                UpArrowAngle = TargetAngle + (PI / 2)
            End If

            ''시작점에서 수직으로 짧은선 그리기
            MainLine2d = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(CenterX, CenterY, UpArrowAngle, BalloonSize * 4.5)

            MainLine2d.GetStartPoint(StartPointX, StartPointY)
            MainLine2d.GetEndPoint(EndPointX, EndPointY)
            If BalloonInfo.Base = True Then
                txtBase.Move(StartPointX, StartPointY, EndPointX, EndPointY)
            End If

            MainLine2d.Delete()


            '문자박스부터 이어그리기
            MainLine2d = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(CenterX, CenterY, UpArrowAngle, BalloonSize)
            MainLine2d.GetEndPoint(StartPointX, StartPointY)
            MainLine2d.Delete()
            MainLine2d = Nothing

            '화살표 생성
            System.Windows.Forms.Application.DoEvents()
            ' The shaft is 2.6 radii long. Two more segments, 1.4 and 0.7 radii long, start at its
            ' far end at angles turned 0.9π and 1.4π from the shaft, giving the Korean-labelled
            ' arrow shape.
            objArrowLine2d(0) = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(StartPointX, StartPointY, UpArrowAngle, BalloonSize * 2.6)
            objArrowLine2d(0).GetStartPoint(StartPointX, StartPointY)
            objArrowLine2d(0).GetEndPoint(EndPointX, EndPointY)
            ' ArcDirection picks which way the two head segments turn, based on the shaft angle
            ' reported back by the sheet. Shafts pointing into the left half-plane use −1, and all
            ' others use +1.
            If objArrowLine2d(0).Angle >= PI / 2 And objArrowLine2d(0).Angle < PI * 1.5 _
                Or objArrowLine2d(0).Angle <= -1 * PI / 2 And objArrowLine2d(0).Angle > -1 * PI * 1.5 Then
                ArcDirection = -1

            Else
                ArcDirection = 1
            End If
            objArrowLine2d(1) = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(EndPointX, EndPointY, UpArrowAngle + (ArcDirection * PI * 0.9), BalloonSize * 1.4)

            objArrowLine2d(1).GetEndPoint(EndPointX, EndPointY)

            objArrowLine2d(2) = BalloonInfo.sheet.Lines2d.AddByPointAngleLength(EndPointX, EndPointY, UpArrowAngle + (ArcDirection * PI * 1.4), BalloonSize * 0.7)

            setCarLineStyle(objArrowLine2d(0))
            setCarLineStyle(objArrowLine2d(1))
            setCarLineStyle(objArrowLine2d(2))

        End If
        GC.Collect()
        Application.DoEvents()

        m_frmMain.lb_Notice.Text = "Balloon 생성 완료"

        Application.DoEvents()

        ' objArrowLine2d is cleared even when the copied branch left it empty, which is harmless
        ' for Nothing entries.
        objArrowLine2d(0) = Nothing
        objArrowLine2d(1) = Nothing
        objArrowLine2d(2) = Nothing
        objArrowLine2d = Nothing

        objTextBox1 = Nothing
        objTextBox2 = Nothing
        objTextBoxes = Nothing

        objCarlineCircle = Nothing

        objCarline = Nothing
    End Sub

    ''' <summary>
    ''' Folds an angle into the range (−π, π] and keeps its sign. The magnitude is reduced by 2π
    ''' steps, then the sign is put back. For example, 4 becomes 4−2π ≈ −2.28, and −4 becomes ≈
    ''' 2.28.
    ''' </summary>
    Private Function RemoveCycle(ByVal Angle As Double) As Double
        Dim minus As Integer
        If Angle < 0 Then minus = -1 Else minus = 1
        Angle = Math.Abs(Angle)
        Do Until Angle <= PI And Angle > -PI
            System.Windows.Forms.Application.DoEvents()
            If Angle >= PI Then
                Angle = Angle - (PI * 2)
            End If
            If Angle <= -PI Then
                Angle = Angle + (PI * 2)
            End If
            System.Windows.Forms.Application.DoEvents()
        Loop



        RemoveCycle = Angle * minus
    End Function


    ''' <summary>
    ''' Builds the balloon info from the picked line. The line end nearest the click becomes the
    ''' anchor, and the other fields come from the line's attributes and from the view.
    ''' </summary>
    Private Function getBalloonInfo(ByVal DrainwgView As SolidEdgeDraft.DrawingView, ByVal Line2d As SolidEdgeFrameworkSupport.Line2d, ByVal x As Double, ByVal y As Double) As info_Balloon
        Dim LineSX, LineSY, LineEX, LineEY As Double, LineDistance1, LineDistance2 As Double
        Line2d.GetStartPoint(LineSX, LineSY)
        Line2d.GetEndPoint(LineEX, LineEY)

        LineDistance1 = Math.Sqrt(((LineSX - x) ^ 2) + ((LineSY - y) ^ 2))
        LineDistance2 = Math.Sqrt(((LineEX - x) ^ 2) + ((LineEY - y) ^ 2))

        Dim BalloonInfo As New info_Balloon


        '기타
        With m_frmMain
            ReDim BalloonInfo.Point(1)
            ' For a line from 0,0 to 10,0 clicked at 8,1, the distances are 8.06 and 2.24, so the
            ' end point is chosen and Reverse is set. When the two distances are equal, the start
            ' point wins.
            If LineDistance1 > LineDistance2 Then
                BalloonInfo.Reverse = True
                BalloonInfo.Point(0) = LineEX
                BalloonInfo.Point(1) = LineEY
            Else
                BalloonInfo.Point(0) = LineSX
                BalloonInfo.Point(1) = LineSY
            End If
            BalloonInfo.Angle = Line2d.Angle
            BalloonInfo.Size = (MCPOptionSet.SizeFactor * 1000)
            BalloonInfo.Base = GetAttrValue(Line2d.AttributeSets, "RefBase", 3, "")
            ' GetDirectionName returns "" for unknown codes, and the raw RefAxis value is then
            ' used instead; the same fallback applies if the conversion throws.
            Try
                BalloonInfo.Axis = GetDirectionName(GetAttrValue(Line2d.AttributeSets, "RefAxis", 2, ""))
                If BalloonInfo.Axis = "" Then BalloonInfo.Axis = GetAttrValue(Line2d.AttributeSets, "RefAxis", 2, "")
            Catch ex As Exception
                BalloonInfo.Axis = GetAttrValue(Line2d.AttributeSets, "RefAxis", 2, "")
            End Try

            ' A nonzero Offset is combined with RefLocation to form Location; with no offset,
            ' RefLocation is used alone.
            If GetAttrValue(Line2d.AttributeSets, "Offset", 0, "") <> 0 Then
                BalloonInfo.Location = GetAttrValue(Line2d.AttributeSets, "RefLocation", 1, "") + GetAttrValue(Line2d.AttributeSets, "Offset", 0, "").ToString
            Else
                BalloonInfo.Location = GetAttrValue(Line2d.AttributeSets, "RefLocation", 1, "")
            End If
            BalloonInfo.Direction = CInt(GetAttrValue(Line2d.AttributeSets, "Direction", 4, ""))
            ' A negative location swaps left and right, so the arrow points the other way.
            If CDbl(BalloonInfo.Location) < 0 Then
                If BalloonInfo.Direction = ZeroDirection.dirLeft Then
                    BalloonInfo.Direction = ZeroDirection.dirRight
                Else
                    BalloonInfo.Direction = ZeroDirection.dirLeft
                End If
            End If
            BalloonInfo.Offset = GetAttrValue(Line2d.AttributeSets, "Offset", 0, "")
            BalloonInfo.Copyed = GetAttrValue(Line2d.AttributeSets, "CopyedLine", 3, "")
            BalloonInfo.Scale = DrainwgView.ScaleFactor
            BalloonInfo.sheet = DrainwgView.Sheet
            BalloonInfo.RefText = GetAttrValue(Line2d.AttributeSets, "RefText", 2, "")

            ' Only deviation balloons, which are not Base, look for a REF label on a matching line
            ' in another view. Base balloons never show one.
            If Len(BalloonInfo.RefText) = 0 And Not BalloonInfo.Base = True Then
                Dim findSameLine As Boolean
                BalloonInfo.RefText = CheckRefText(DrainwgView.Index, DrainwgView.Parent, LineSX, LineSY, LineEX, LineEY, findSameLine)
            End If
        End With

        Return BalloonInfo

    End Function

    ''' <summary>
    ''' Returns the RefText of the first line in another drawing view that carries an MCP attribute
    ''' set and lies on the same infinite line as the given segment, or "" if there is none.
    ''' Coordinates on both sides are rounded to SignifiantFigures first, because the collinearity
    ''' test compares doubles exactly. findSameLine is only ever set to True here, never cleared.
    ''' </summary>
    Private Function CheckRefText(ByVal dvIdx As Integer, ByVal seSheet As SolidEdgeDraft.Sheet, ByVal dvSx As Double, ByVal dvSy As Double, ByVal dvEx As Double, ByVal dvEy As Double, ByRef findSameLine As Boolean) As String
        dvSx = Math.Round(dvSx, MCPOptionSet.SignifiantFigures)
        dvSy = Math.Round(dvSy, MCPOptionSet.SignifiantFigures)
        dvEx = Math.Round(dvEx, MCPOptionSet.SignifiantFigures)
        dvEy = Math.Round(dvEy, MCPOptionSet.SignifiantFigures)

        For Each dv As SolidEdgeDraft.DrawingView In seSheet.DrawingViews
            If dv.Index = dvIdx Then
                Continue For
            End If
            ' Each view's own sheet holds its lines, so the search walks dv.Sheet rather than the
            ' sheet passed in.
            Dim sheet As SolidEdgeFrameworkSupport.Lines2d = dv.Sheet.Lines2d
            For Each line As SolidEdgeFrameworkSupport.Line2d In sheet
                Dim attr As Object = GetAttrSet(line.AttributeSets, "MCP")
                If attr Is Nothing Then
                    Continue For
                End If
                Dim tsx, tsy, tex, tey As Double
                line.GetStartPoint(tsx, tsy)
                line.GetEndPoint(tex, tey)
                tsx = Math.Round(tsx, MCPOptionSet.SignifiantFigures)
                tsy = Math.Round(tsy, MCPOptionSet.SignifiantFigures)
                tex = Math.Round(tex, MCPOptionSet.SignifiantFigures)
                tey = Math.Round(tey, MCPOptionSet.SignifiantFigures)
                If AreSegmentsCollinear(dvSx, dvSy, dvEx, dvEy, tsx, tsy, tex, tey) Then
                    findSameLine = True
                    Return GetAttrValue(line.AttributeSets, "RefText", 2, "")
                End If
            Next
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Two segments count as collinear when their slopes and y-intercepts are exactly equal; they
    ''' do not need to overlap. For example, 0,0–2,2 and 5,5–6,6 both give slope 1 and intercept 0,
    ''' so the result is True. Vertical segments give a NaN slope. Double.Equals treats NaN as equal
    ''' to NaN, so two vertical segments pass the slope test and are then compared by their X only.
    ''' </summary>
    Public Function AreSegmentsCollinear(A_StartX As Double, A_StartY As Double, A_EndX As Double, A_EndY As Double, B_StartX As Double, B_StartY As Double, B_EndX As Double, B_EndY As Double) As Boolean
        Dim slope = Function(x1 As Double, y1 As Double, x2 As Double, y2 As Double) If(x1 = x2, Double.NaN, (y2 - y1) / (x2 - x1))
        Dim slope_A = slope(A_StartX, A_StartY, A_EndX, A_EndY)
        Dim slope_B = slope(B_StartX, B_StartY, B_EndX, B_EndY)

        If Not slope_A.Equals(slope_B) Then Return False

        If Double.IsNaN(slope_A) Then
            Return A_StartX = B_StartX
        End If

        Dim A_yIntercept = A_StartY - (slope_A * A_StartX)
        Dim B_yIntercept = B_StartY - (slope_B * B_StartX)

        Return A_yIntercept.Equals(B_yIntercept)
    End Function

    ''' <summary>
    ''' Normalises an axis code to T, L or H; for example "2" and "L" both give "L", and any other
    ''' code gives "".
    ''' </summary>
    Private Function GetDirectionName(ByVal Code As String) As String
        GetDirectionName = ""

        Select Case Code
            Case "1", "T"
                GetDirectionName = "T"
            Case "2", "L"
                GetDirectionName = "L"
            Case "3", "H"
                GetDirectionName = "H"
        End Select
    End Function

    ''' <summary>
    ''' Folds an angle into (−π/2, π/2] by adding or subtracting half turns; for example, 2.0
    ''' becomes 2.0−π ≈ −1.14.
    ''' </summary>
    Private Function GetApplyBalloonAngle(ByVal Angle As Double) As Double
        Do Until Angle > -PI / 2 And Angle <= PI / 2
            If Angle <= -PI / 2 Then
                Angle = Angle + PI
            End If
            If Angle > PI / 2 Then
                Angle = Angle - PI
            End If
            System.Windows.Forms.Application.DoEvents()
        Loop

        GetApplyBalloonAngle = Angle
    End Function

    ''' <summary>
    ''' Returns one more than the largest REF number in any text box on the sheets of the given
    ''' sheet's drawing views, or "1" when none is found. For example, REF3 and REF12 give 13.
    ''' </summary>
    Private Function Get_REFtext(ByRef activeSheet As SolidEdgeDraft.Sheet) As String
        Dim dvs As SolidEdgeDraft.DrawingViews
        Dim dv As SolidEdgeDraft.DrawingView
        Dim seSheet As SolidEdgeDraft.Sheet
        Dim txts As SolidEdgeFrameworkSupport.TextBoxes
        Dim txt As SolidEdgeFrameworkSupport.TextBox
        Dim arrtxts As String
        Dim arrTotalRefNum As New System.Collections.ArrayList
        Dim dvCount As Integer, txtCount As Integer
        Dim temp As String
        dvs = activeSheet.DrawingViews

        dvCount = dvs.Count
        For i = 1 To dvCount
            dv = dvs.Item(i)
            seSheet = dv.Sheet
            txts = seSheet.TextBoxes
            txtCount = txts.Count
            For j = 1 To txtCount
                txt = txts.Item(j)
                If txt.Text IsNot Nothing Then
                    If txt.Text.Contains("REF") = True Then
                        ' Every "REF" occurrence is stripped and the remainder must be numeric to
                        ' count, so text such as "REFA" is ignored.
                        If txt.Text.Replace("REF", "").Length > 0 Then
                            temp = txt.Text.Replace("REF", "")
                            If IsNumeric(temp) Then
                                arrTotalRefNum.Add(Convert.ToInt32(temp))
                            End If
                        End If
                    End If
                End If
            Next
        Next
        If arrTotalRefNum.Count = 0 Then
            Get_REFtext = "1"
            Exit Function
        End If
        arrtxts = 0

        '문자열로 절대 소트되지않도록 숫자로형변환 후 비교
        For i = 0 To arrTotalRefNum.Count - 1
            If arrtxts < arrTotalRefNum(i) Then arrtxts = arrTotalRefNum(i)
        Next i

        Get_REFtext = CDbl(arrtxts) + 1
    End Function

End Module
End Namespace
