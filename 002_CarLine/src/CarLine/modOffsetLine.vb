' Creates a parallel copy of a drawing-view line, or moves the line itself, at a distance typed on
' the form and on the side the user clicks. OffsetPrepare stores the picked line and view in the
' shared pubInfoOffset and moves ProcessStep to OffsetCompleted. OffsetProcess stores the side
' click and calls SetOffset, which computes the offset end points and hands them to
' DrawOffsetLine. DrawOffsetLine draws or moves the line and applies a style. When the source
' carries an "MCP" attribute set, it copies that set across with an updated Offset value.
Imports System.Math
Imports SolidEdgeConstants
Imports SolidEdgeFrameworkSupport

Namespace CarLine
Module modOffsetLine

    ''' <summary>
    ''' Shared between the selection and click steps; OffsetProcess relies on OffsetPrepare having
    ''' filled Line2d and DrawingView.
    ''' </summary>
    Public pubInfoOffset As Info_Line2d

    '대상 라인 선택단계. 대상 라인 및 Drawing View 정보 얻기
    Public Sub OffsetPrepare(ByVal Graphic As Object)
        Dim l_DrawingView As SolidEdgeDraft.DrawingView = Nothing

        Dim strMsg As String = ""

        ' An empty distance only raises a notice and selection still proceeds; Val later turns the
        ' empty text into 0.
        If m_frmMain.cboOffset.Text = "" Then
            m_frmMain.lb_Notice.Text = "옵셋 값을 입력 하시오."
        End If

        If IsDrawingViewObject(Graphic, l_DrawingView) = False Then Exit Sub
        If Graphic.object.Type <> ObjectType.igLine2d Then
            strMsg = "선택하신 라인은 Car Line이 아닙니다." & Chr(13) & Chr(10) & "Car Line을 선택 하십시오."
            MsgBox(strMsg, MsgBoxStyle.Information, conErrorBoxTitle)
        Else
            '선택한 라인 정보를 Public 변수에 설정
            pubInfoOffset.Line2d = Graphic.object
            pubInfoOffset.DrawingView = l_DrawingView
            l_DrawingView = Nothing
            m_frmMain.lb_Notice.Text = "옵셋 방향으로 클릭하십시오."
            ProcessStep = ProcessID.OffsetCompleted
        End If
    End Sub

    '대상 라인이 확정된 상태. Offset 설정 단계
    Public Sub OffsetProcess(ByVal Graphic As Object, ByVal X As Double, ByVal Y As Double)
        Dim tmpSx As Double, tmpSy As Double
        Dim keepOriginal As Boolean
        With pubInfoOffset
            ' The click is turned into view coordinates and kept in .Sx/.Sy. SetOffset compares
            ' these with the line's start to pick a side for vertical and horizontal lines.
            .DrawingView.SheetToView(X, Y, tmpSx, tmpSy)
            .Sx = tmpSx : .Sy = tmpSy
        End With

        ' When cmdOffset1 is checked, the selected line itself is moved to the offset position
        ' rather than a new line being added.
        If m_frmMain.cmdOffset1.Checked = True Then keepOriginal = True

        m_frmMain.lb_Notice.Text = "Offset을 생성 중입니다."
        Application.DoEvents()
        Call SetOffset(Val(m_frmMain.cboOffset.Text), keepOriginal, tmpSx, tmpSy)
        m_frmMain.lb_Notice.Text = "옵셋 대상 라인을 선택하십시오."
        ProcessStep = ProcessID.OffsetReady
    End Sub

    Private Sub SetOffset(ByVal OffsetDistance As Double, ByVal moveSource As Boolean, ByVal x As Double, ByVal y As Double)
        Dim bSx As Double, bSy As Double, bEx As Double, bEy As Double
        Dim tmpSx As Double, tmpSy As Double, tmpVec_X As Double, tmpVec_Y As Double
        Dim offSx As Double, offSy As Double, offEx As Double, offEy As Double
        Dim tempDrawingView As SolidEdgeDraft.DrawingView = Nothing
        Dim tempSheetLines As SolidEdgeFrameworkSupport.Lines2d = Nothing
        Dim tempOffsetLine As Line2d, tempExpandLine As Line2d
        ' Errors while reading the line or sheet are swallowed, leaving zeros and Nothing for the
        ' steps below.
        Try
            With pubInfoOffset
                tempDrawingView = .DrawingView
                tempSheetLines = tempDrawingView.Sheet.Lines2d
                .Line2d.GetStartPoint(bSx, bSy)
                .Line2d.GetEndPoint(bEx, bEy)
            End With
        Catch ex As Exception

        End Try

        tmpSx = bEx - bSx
        tmpSy = bEy - bSy

        ' Vertical line: both ends shift in x by the distance divided by 1000, toward the click's
        ' side. A click at x 0.15 beside a line at x 0.1 with 25 typed gives x 0.125.
        If Round(tmpSx, MCPOptionSet.SignifiantFigures) = 0 Then
            If pubInfoOffset.Sx >= bSx Then
                offSx = bSx + Val(OffsetDistance / 1000)
                offSy = bSy
                offEx = bEx + Val(OffsetDistance / 1000)
                offEy = bEy
            Else
                offSx = bSx - Val(OffsetDistance / 1000)
                offSy = bSy
                offEx = bEx - Val(OffsetDistance / 1000)
                offEy = bEy
            End If
        ElseIf Round(tmpSy, MCPOptionSet.SignifiantFigures) = 0 Then
            ' Horizontal line: the same shift is applied in y, upward when the click is at or
            ' above the start.
            If pubInfoOffset.Sy >= bSy Then
                offSx = bSx
                offSy = bSy + Val(OffsetDistance / 1000)
                offEx = bEx
                offEy = bEy + Val(OffsetDistance / 1000)
            Else
                offSx = bSx
                offSy = bSy - Val(OffsetDistance / 1000)
                offEx = bEx
                offEy = bEy - Val(OffsetDistance / 1000)
            End If
        Else
            ' Sloped line: a throwaway line from the start point at the line's angle plus or minus
            ' 90 degrees, chosen by the side GetZeroDirection reports for the click, yields the
            ' offset start. A second throwaway line at the original angle and length yields the
            ' offset end, and both lines are deleted.
            If GetZeroDirection(pubInfoOffset.Line2d, x, y) = ZeroDirection.dirLeft Then
                tempExpandLine = tempSheetLines.AddByPointAngleLength(bSx, bSy, pubInfoOffset.Line2d.Angle + PI / 2, OffsetDistance / 1000)
            Else
                tempExpandLine = tempSheetLines.AddByPointAngleLength(bSx, bSy, pubInfoOffset.Line2d.Angle - PI / 2, OffsetDistance / 1000)
            End If
            '화면상 좌표
            tempExpandLine.GetEndPoint(tmpVec_X, tmpVec_Y)
            tempExpandLine.Delete()

            tempOffsetLine = tempSheetLines.AddByPointAngleLength(tmpVec_X, tmpVec_Y, pubInfoOffset.Line2d.Angle, pubInfoOffset.Line2d.Length)
            tempOffsetLine.GetStartPoint(offSx, offSy)
            tempOffsetLine.GetEndPoint(offEx, offEy)
            tempOffsetLine.Delete()
        End If

        Application.DoEvents()
        Call DrawOffsetLine(pubInfoOffset.Line2d, tempSheetLines, offSx, offSy, offEx, offEy, OffsetDistance, moveSource)

        Application.DoEvents()
        tempDrawingView.Crop = False
        tempExpandLine = Nothing
        tempOffsetLine = Nothing
        tempSheetLines = Nothing
        tempDrawingView = Nothing
    End Sub

    ''' <summary>
    ''' With moveSource, a temporary copy is added at the source's old position and the source
    ''' itself is restyled and moved. The copy is deleted in both attribute branches, serving only
    ''' as the reference for getDirectionFactor. Otherwise a new line is added at the offset points.
    ''' </summary>
    Private Sub DrawOffsetLine(ByVal SourceLine2d As Line2d, ByVal TargetLines2d As Lines2d, ByVal Sx As Double, ByVal Sy As Double, ByVal Ex As Double, ByVal Ey As Double, ByVal OffsetDistance As Double, Optional ByVal moveSource As Boolean = False)
        Dim tmpSheetLine2d As Line2d, tmpTargetLine2d As Line2d = Nothing, tmpValue As Double, positionFactor As Integer
        Dim tempAttrSet As SolidEdgeFramework.AttributeSet
        Dim tempAttr As SolidEdgeFramework.Attribute
        Dim sp_X As Double, sp_Y As Double, ep_X As Double, ep_Y As Double

        If moveSource = True Then
            tmpSheetLine2d = SourceLine2d
            SourceLine2d.GetStartPoint(sp_X, sp_Y)
            SourceLine2d.GetEndPoint(ep_X, ep_Y)
            tmpTargetLine2d = TargetLines2d.AddBy2Points(sp_X, sp_Y, ep_X, ep_Y)
        Else
            tmpSheetLine2d = TargetLines2d.AddBy2Points(Sx, Sy, Ex, Ey)
        End If

        With tmpSheetLine2d
            ' In move mode the drawn line is the source, so this branch copies the line's style
            ' onto itself.
            If m_frmMain.chkLineSelected_Offset.Checked = True Then
                .Style.Width = SourceLine2d.Style.Width
                .Style.LinearColor = SourceLine2d.Style.LinearColor
                .Style.DashName = SourceLine2d.Style.DashName
            Else
                .Style.Width = Val(m_frmMain.txtLinewidth_Offset.Text) / 1000
                .Style.LinearColor = m_frmMain.GetColorCode(CStr(m_frmMain.cboLineColor_Offset.SelectedItem))
            End If
        End With

        ' When an "MCP" set exists, the new line receives it and its Offset becomes the source's
        ' Offset plus the distance times a side factor of 1 or -1, and RefText is cleared. For
        ' example, source Offset 100, distance 25 and factor -1 give 75.
        tempAttrSet = GetAttrSet(SourceLine2d.AttributeSets, "MCP")
        If tempAttrSet Is Nothing = False Then
            tempAttrSet = SourceLine2d.AttributeSets.Item("MCP")
            tempAttr = GetAttr(tempAttrSet, "Offset")
            If Not tempAttr Is Nothing Then
                tmpValue = tempAttr.Value
            End If
            If moveSource Then
                tmpSheetLine2d.SetStartPoint(Sx, Sy)
                tmpSheetLine2d.SetEndPoint(Ex, Ey)
                ' In move mode the factor is measured from the moved line toward the old position
                ' and negated, matching the sense of the copy case.
                positionFactor = getDirectionFactor(tmpSheetLine2d, tmpTargetLine2d) * -1
                tmpTargetLine2d.Delete()
            Else
                positionFactor = getDirectionFactor(SourceLine2d, tmpSheetLine2d)
            End If
            AttachAttrSet(tmpSheetLine2d.AttributeSets, SourceLine2d.AttributeSets.Item("MCP"))
            SetAttrValueWithAttrSets(tmpSheetLine2d.AttributeSets, AddAttrName.Offset, (tmpValue + OffsetDistance * positionFactor))
            SetAttrValueWithAttrSets(tmpSheetLine2d.AttributeSets, AddAttrName.RefText, "")
        ElseIf moveSource Then
            tmpSheetLine2d.SetStartPoint(Sx, Sy)
            tmpSheetLine2d.SetEndPoint(Ex, Ey)
            tmpTargetLine2d.Delete()
        End If
        tempAttr = Nothing
        tempAttrSet = Nothing
        tmpSheetLine2d = Nothing
    End Sub

    ''' <summary>
    ''' Returns -1 when the target's start point lies on the side recorded in the source's Direction
    ''' attribute (4 when absent), otherwise 1; GetZeroDirection performs the side test.
    ''' </summary>
    Private Function getDirectionFactor(ByVal SourceLine2d As Line2d, ByVal TargetLine2d As Line2d) As Integer
        Dim tmpDirection As ZeroDirection
        Dim tmp_X As Double, tmp_Y As Double
        getDirectionFactor = 1
        TargetLine2d.GetStartPoint(tmp_X, tmp_Y)

        tmpDirection = GetAttrValue(SourceLine2d.AttributeSets, "Direction", 4, "")
        If GetZeroDirection(SourceLine2d, tmp_X, tmp_Y) = tmpDirection Then
            getDirectionFactor = -1
        Else
            getDirectionFactor = 1
        End If
    End Function

End Module
End Namespace
