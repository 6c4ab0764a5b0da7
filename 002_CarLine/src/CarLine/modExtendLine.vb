' Lets the user re-span a chosen drawing-view line along its own direction, in three clicks driven
' by ProcessStep. ExtendReady stores the picked line and view in pubInfoExtend. ExtendPrepare
' stores the first click as one end. ExtendComplete stores the second click as the other end and
' calls ProcessExtendLine2d. When the length-limit box is checked, ExtendComplete instead takes
' the line itself and gets both ends from margins typed on the form. ProcessExtendLine2d projects
' the two stored points onto the line's infinite extension, orients them to the line's
' start-to-end direction and writes them back into the same Line2d.
Imports System.Math
Imports SolidEdgeConstants
Imports SolidEdgeFrameworkSupport

Namespace CarLine
Module modExtendLine

    ''' <summary>
    ''' Picks outside a drawing view are dropped silently and non-line picks get a message. Only a
    ''' Line2d moves the workflow to ExtendProcess, so the next click has a line and view to work
    ''' with.
    ''' </summary>
    Public Sub ExtendReady(ByVal Graphic As Object)
        Dim l_DrawingView As SolidEdgeDraft.DrawingView = Nothing

        Dim strMsg As String = ""

        If IsDrawingViewObject(Graphic, l_DrawingView) = False Then Exit Sub
        If Graphic.object.Type <> ObjectType.igLine2d Then
            strMsg = "선택하신 라인은 Car Line이 아닙니다." & Chr(13) & Chr(10) & "Car Line을 선택 하십시오."
            MsgBox(strMsg, MsgBoxStyle.Information, conErrorBoxTitle)
        Else
            '선택한 라인 정보를 Public 변수에 설정
            pubInfoExtend.Line2d = Graphic.object
            pubInfoExtend.DrawingView = l_DrawingView
            ProcessStep = ProcessID.ExtendProcess
            m_frmMain.Change_Extend_Step(1)
        End If
    End Sub

    '대상 라인 선택단계. 대상 라인 및 Drawing View 정보 얻기
    Public Sub ExtendPrepare(ByVal Graphic As Object, ByVal X As Double, ByVal Y As Double)
        Dim tmpSx As Double, tmpSy As Double
        With pubInfoExtend
            ' The sheet click is converted to view coordinates because the line's own points are
            ' read in view space later. This point becomes the first end of the new span.
            .DrawingView.SheetToView(X, Y, tmpSx, tmpSy)
            .Sx = tmpSx : .Sy = tmpSy
            m_frmMain.Change_Extend_Step(2)
            ProcessStep = ProcessID.ExtendCompleted
        End With
    End Sub

    '대상 라인이 확정된 상태. Extend 위치 확정 단계
    Public Sub ExtendComplete(ByVal Graphic As Object, ByVal X As Double, ByVal Y As Double)
        ' In length-limit mode the pick replaces any line stored earlier, and both ends come from
        ' getExtendLine. Otherwise the click becomes the second end, paired with the point
        ' ExtendPrepare saved.
        Dim l_DrawingView As SolidEdgeDraft.DrawingView = Nothing
        Dim BeforeSx As Double, BeforeSY As Double, BeforeEx As Double, BeforeEY As Double
        Dim tmpL2d As Line2d
        Dim strMsg As String = ""

        Application.DoEvents()
        If m_frmMain.cboExtendLenLimit.Checked = True Then
            If IsDrawingViewObject(Graphic, l_DrawingView) = False Then Exit Sub
            If Graphic.object.Type <> ObjectType.igLine2d Then
                strMsg = "선택하신 라인은 Car Line이 아닙니다." & Chr(13) & Chr(10) & "Car Line을 선택 하십시오."
                MsgBox(strMsg, MsgBoxStyle.Information, conErrorBoxTitle)
                Exit Sub
            End If

            '선택한 라인 정보를 Public 변수에 설정
            pubInfoExtend.Line2d = Graphic.object
            pubInfoExtend.DrawingView = l_DrawingView

            tmpL2d = Graphic.object
            Call getExtendLine(tmpL2d, BeforeSx, BeforeSY, BeforeEx, BeforeEY)

            With pubInfoExtend
                .Sx = BeforeSx : .Sy = BeforeSY : .Ex = BeforeEx : .Ey = BeforeEY
            End With
        Else
            With pubInfoExtend
                '마지막으로 클릭한 위치로 설정
                .DrawingView.SheetToView(X, Y, BeforeEx, BeforeEY)
                .Ex = BeforeEx : .Ey = BeforeEY
            End With
        End If
        m_frmMain.lb_Notice.Text = "Extend를 생성 중입니다."
        Application.DoEvents()
        Call ProcessExtendLine2d(pubInfoExtend.DrawingView)
        ' Afterwards the step resets to ExtendReady and length-limit mode is switched off, so each
        ' limited extend needs the box checked again.
        m_frmMain.Change_Extend_Step(0)
        ProcessStep = ProcessID.ExtendReady
        If m_frmMain.cboExtendLenLimit.Checked = True Then
            m_frmMain.cboExtendLenLimit.Checked = False
            m_frmMain.gb_LineLimit.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sorts the ends so the smaller x and the larger y come first. It then widens a horizontal
    ''' line left and right, or a vertical line up and down, by the form values divided by 1000. For
    ''' example, a horizontal line from x 0.1 to 0.3 with 50 and 20 typed gives 0.05 to 0.32. Lines
    ''' that are neither horizontal nor vertical leave the outputs untouched.
    ''' </summary>
    Private Sub getExtendLine(ByVal _line2d As Line2d, ByRef _sx As Double, ByRef _sy As Double, ByRef _ex As Double, ByRef _ey As Double)
        Dim tmp_sx As Double, tmp_sy As Double, tmp_ex As Double, tmp_ey As Double
        Dim xlimit As Double, ylimit As Double

        _line2d.GetStartPoint(tmp_sx, tmp_sy)
        _line2d.GetEndPoint(tmp_ex, tmp_ey)
        If tmp_sx > tmp_ex Then
            Dim tempTermValue As Double = tmp_sx
            tmp_sx = tmp_ex : tmp_ex = tempTermValue
        End If
        If tmp_sy < tmp_ey Then
            Dim tempTermValue As Double = tmp_ey
            tmp_ey = tmp_sy : tmp_sy = tempTermValue
        End If
        ' Comparing at nine decimals treats ends that are nearly level as horizontal.
        If (Round(tmp_sy, 9) = Round(tmp_ey, 9)) Then   '수평 라인
            xlimit = Val(m_frmMain.tb_V_Left.Text)
            ylimit = Val(m_frmMain.tb_V_Right.Text)
            xlimit = xlimit / 1000 : ylimit = ylimit / 1000
            _sx = tmp_sx - xlimit : _ex = tmp_ex + ylimit
            _sy = tmp_sy : _ey = tmp_ey

        ElseIf (Round(tmp_sx, 9) = Round(tmp_ex, 9)) Then   '수직 라인
            xlimit = Val(m_frmMain.tb_H_Up.Text)
            ylimit = Val(m_frmMain.tb_H_Down.Text)
            xlimit = xlimit / 1000 : ylimit = ylimit / 1000
            _sx = tmp_sx : _ex = tmp_ex
            _sy = tmp_sy + xlimit : _ey = tmp_ey - ylimit
        End If
    End Sub

    ''' <summary>
    ''' Worked case: the line runs (0,0)-(1,0) and the stored points are (1.2,0.1) and (2,0.3). The
    ''' start lies left of the midpoint and the first point right of it, so the two swap. Each y is
    ''' then set from the line, giving (2,0) and (1.2,0). Their direction (-1,0) opposes the line's
    ''' (1,0), so they swap again and the line becomes (1.2,0)-(2,0).
    ''' </summary>
    Private Sub ProcessExtendLine2d(ByVal DrawingView As SolidEdgeDraft.DrawingView)
        Dim tmpLine2d As Line2d
        Dim Ox As Double, Oy As Double, nX As Double, nY As Double
        Dim Sx As Double, Sy As Double, s_midx As Double, s_midy As Double
        Dim Ex As Double, Ey As Double, e_midx As Double, e_midy As Double
        Dim untSx As Double, untSy As Double, untEx As Double, untEy As Double
        Dim SelLength As Double, BtwLength As Double, Scale As Double
        Dim TnX As Double, TnY As Double

        With pubInfoExtend
            Ox = .Sx : Oy = .Sy : nX = .Ex : nY = .Ey
            tmpLine2d = .Line2d
        End With
        tmpLine2d.GetStartPoint(Sx, Sy)
        tmpLine2d.GetEndPoint(Ex, Ey)
        Application.DoEvents()
        '소숫점 14째 자리에서 반올림
        Sx = Round(Sx, 14) : Sy = Round(Sy, 14)
        Ex = Round(Ex, 14) : Ey = Round(Ey, 14)
        s_midx = (Sx + Ex) / 2 : s_midy = (Sy + Ey) / 2
        s_midx = Round(s_midx, 14) : s_midy = Round(s_midy, 14)

        '대상 라인과 평행한 라인으로 선택 지점을 옮긴 후
        'ExtendLine은 선택한 지점과 가장 가까운 엔드 포인트로부터 지정된 방향으로 뻗어야 한다.
        SelLength = Sqrt((Ex - Sx) ^ 2 + (Ey - Sy) ^ 2)
        SelLength = Round(SelLength, 14)
        ' Unit direction from start to end, rounded the same way as the later direction of the new
        ' points so that parallel vectors compare equal.
        untSx = Round((Ex - Sx) / SelLength, MCPOptionSet.SignifiantFigures)
        untSy = Round((Ey - Sy) / SelLength, MCPOptionSet.SignifiantFigures)
        '소숫점 14째 자리에서 반올림
        untSx = Round(untSx, 14) : untSy = Round(untSy, 14)

        ' Vertical line: the points swap when the first one lies in the opposite half from the
        ' line's start. Each point then keeps its y and takes the line's x.
        If Round(Sx, MCPOptionSet.SignifiantFigures) = Round(Ex, MCPOptionSet.SignifiantFigures) Then
            If Round(Sy, MCPOptionSet.SignifiantFigures) > Round(s_midy, MCPOptionSet.SignifiantFigures) Then
                If Round(Oy, MCPOptionSet.SignifiantFigures) <= Round(s_midy, MCPOptionSet.SignifiantFigures) Then Call linePointSwap(Ox, Oy, nX, nY)
            Else
                If Round(Oy, MCPOptionSet.SignifiantFigures) > Round(s_midy, MCPOptionSet.SignifiantFigures) Then Call linePointSwap(Ox, Oy, nX, nY)
            End If
            If Round(Ex - Sx, MCPOptionSet.SignifiantFigures) = 0 Then
                nX = Ex : Ox = Sx
            Else
                Scale = (Ex - Sx) / (Ey - Sy)
                nX = Scale * (nY - Sy) + Sx : Ox = Scale * (Oy - Sy) + Sx
            End If

        Else
            ' Any other line uses x for the halves test and keeps each point's x, taking y from
            ' the line's slope.
            If Round(Sx, MCPOptionSet.SignifiantFigures) > Round(s_midx, MCPOptionSet.SignifiantFigures) Then
                If Round(Ox, MCPOptionSet.SignifiantFigures) <= Round(s_midx, MCPOptionSet.SignifiantFigures) Then Call linePointSwap(Ox, Oy, nX, nY)
            Else
                If Round(Ox, MCPOptionSet.SignifiantFigures) > Round(s_midx, MCPOptionSet.SignifiantFigures) Then Call linePointSwap(Ox, Oy, nX, nY)
            End If
            If Round(Ex - Sx, MCPOptionSet.SignifiantFigures) = 0 Then
                nY = Ey : Oy = Sy
            Else
                Scale = (Ey - Sy) / (Ex - Sx)
                nY = Scale * (nX - Sx) + Sy : Oy = Scale * (Ox - Sx) + Sy
            End If
        End If
        Application.DoEvents()

        '지정된 방향으로 뻗어나가는 선분 생성
        BtwLength = Sqrt((nX - Ox) ^ 2 + (nY - Oy) ^ 2)
        BtwLength = Round(BtwLength, 14)
        ' Two points that project to the same spot give no direction, so the user is told and the
        ' line stays unchanged.
        If Round(BtwLength, MCPOptionSet.SignifiantFigures) = 0 Then
            MsgBox("Extend로 지정된 라인의 양 끝점이 같은 위치에 존재합니다." & Chr(13) & Chr(10) & "새로운 위치로 다시 지정합시오.", MsgBoxStyle.Information, conErrorBoxTitle)
            Exit Sub
        End If
        'TnX는 바로 전 추가된 선분의 단위벡터 X 성분
        TnX = Round((nX - Ox) / BtwLength, MCPOptionSet.SignifiantFigures)
        TnY = Round((nY - Oy) / BtwLength, MCPOptionSet.SignifiantFigures)
        ' Swapping when the new direction differs keeps the edited line pointing the same way as
        ' before, so its start and end keep their roles.
        If (TnX <> untSx) Or (TnY <> untSy) Then
            Call linePointSwap(Ox, Oy, nX, nY)
        End If
        Application.DoEvents()
        tmpLine2d.SetStartPoint(Ox, Oy)
        tmpLine2d.SetEndPoint(nX, nY)
        Application.DoEvents()

        '선분의 길이가 너무 짧을 경우 길이 확장 처리
        If BtwLength < MCPOptionSet.MinLength Then Call SetZoomLine2dByLength(tmpLine2d, MCPOptionSet.MinLength)

        ' The view is updated so the changed line redraws, then cropping is turned off.
        pubInfoExtend.DrawingView.Update()
        pubInfoExtend.DrawingView.Crop = False
        tmpLine2d = Nothing
    End Sub

    ''' <summary>
    ''' Exchanges two points in place through the ByRef arguments.
    ''' </summary>
    Public Sub linePointSwap(ByRef Sx As Double, ByRef Sy As Double, ByRef Ex As Double, ByRef Ey As Double)
        Dim tx As Double, ty As Double

        tx = Sx : ty = Sy
        Sx = Ex : Sy = Ey
        Ex = tx : Ey = ty
    End Sub

End Module
End Namespace
