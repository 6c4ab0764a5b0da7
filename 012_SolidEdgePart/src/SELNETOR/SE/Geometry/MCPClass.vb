' Keeps a chain of up to five coordinate systems in a part or assembly document and marks one of
' them as the final MCP system. The chain is a translated system, a rotated one, an offset one, a
' second rotation and a second offset, each built relative to the one before it. Load rebuilds the
' object from the document by finding the single system whose name carries the stamp, reading its
' attribute set and collecting the stage systems by their stored Index or, failing that, by their
' bare names. Create calls Load first, turns the requested angles and offsets into per-axis
' components and marks every existing stage as stale. It then creates or moves each stage on top
' of the previous one until the requested stage becomes final, stores the parameters on that final
' system and deletes stages left stale. In part documents each stage is also reordered behind its
' parent, and up to three reference planes are linked to the final system through its Clsid
' attribute.
Imports SELNETOR.SE
Imports SELNETOR.Constants
Imports SELNETOR.SE.Feature
Imports SolidEdgeFramework

Namespace SELNETOR.SE.Geometry

    Partial Public Class MCP

        ''' <summary>
        ''' Input bundle for Create. Distances are in millimetres and are divided by 1000 before
        ''' they reach the coordinate-system API. Angles are in degrees and are multiplied by π/180.
        ''' CuttingPlane and Thickness are only copied into fields and exposed by properties.
        ''' </summary>
        Public Structure MCPInfomation
            ''' <summary>
            ''' Create copies this into m_Document, but every document call in Create goes through
            ''' its seDocument argument instead.
            ''' </summary>
            Dim Document As Object
            ''' <summary>
            ''' Compared by order in Create: TwoD or higher converts the first rotation/offset pair,
            ''' and only ThreeD also converts the second pair.
            ''' </summary>
            Dim Dimension As SELNETOR.Constants.DimensionTypeConstant
            ''' <summary>
            ''' Picks which stage becomes the final, visible, stamped system. The 3D stage is also
            ''' skipped unless this is at least Process_2D_Offset.
            ''' </summary>
            Dim Process As SELNETOR.Constants.MCPProcessConstant
            Dim T As Double
            Dim L As Double
            Dim H As Double
            Dim RotateAxis1 As SELNETOR.Constants.GeometryAxisConstant
            Dim RotateAxis2 As SELNETOR.Constants.GeometryAxisConstant
            Dim RotateAngle1 As Double
            Dim RotateAngle2 As Double
            Dim OffsetAxis1 As SELNETOR.Constants.GeometryAxisConstant
            Dim OffsetAxis2 As SELNETOR.Constants.GeometryAxisConstant
            Dim OffsetValue1 As Double
            Dim OffsetValue2 As Double
            Dim CuttingPlane As SELNETOR.Constants.GeometryAxisConstant
            Dim Thickness As Double
        End Structure

        ''' <summary>
        ''' Name of the attribute set that holds every MCP attribute on coordinate systems and
        ''' reference planes. The same string is also used as the name of the Boolean attribute that
        ''' flags the final system.
        ''' </summary>
        Private Const MCP_CONST_ATTRSETNAME As String = "MCP"
        ''' <summary>
        ''' Stamp appended to the final system's name. Load finds the final system by this text and
        ''' refuses more than one match.
        ''' </summary>
        Private Const MCP_CONST_STAMP_STRING As String = "[MCP]"

        ''' <summary>
        ''' Replaced by Load only through the constructor; Create overwrites it with
        ''' mcpInfo.Document.
        ''' </summary>
        Private m_Document As Object = Nothing
        Private m_DocType As DocumentTypeConstants
        ''' <summary>
        ''' The final system, the one whose name carries the stamp and whose attribute set holds the
        ''' full parameter record. It stays referenced after Create releases the stage slots.
        ''' </summary>
        Private m_MCPCoor As SolidEdgePart.CoordinateSystem = Nothing
        ''' <summary>
        ''' Five slots (0 to 4) indexed by IndexOfMCP, one per stage. Load leaves the final system's
        ''' own slot empty. After Create, RemoveOldCoordinate has cleared all of them.
        ''' </summary>
        Private m_MCPCoors(4) As SolidEdgePart.CoordinateSystem
        ''' <summary>
        ''' Snapshot of m_MCPCoors taken by Create before any stage is touched. RemoveOldCoordinate
        ''' uses it to delete systems that no stage reused.
        ''' </summary>
        Private m_LegacyMCPCoors(4) As SolidEdgePart.CoordinateSystem
        Private m_Dimension As SELNETOR.Constants.DimensionTypeConstant = Nothing
        ''' <summary>
        ''' Holds the process that was current before the latest Create call, as read back by Load.
        ''' </summary>
        Private m_LegacyProcess As SELNETOR.Constants.MCPProcessConstant = Nothing
        ''' <summary>
        ''' Set by Load from the stored angles and offsets, and replaced by Create with
        ''' mcpInfo.Process. The Process property and GetExistedRefPlane read it.
        ''' </summary>
        Private m_CurrentProcess As SELNETOR.Constants.MCPProcessConstant = Nothing
        Private m_PointT As Double   'mm 단위
        Private m_PointL As Double   'mm 단위
        Private m_PointH As Double   'mm 단위
        Private m_RotateAxis1 As SELNETOR.Constants.GeometryAxisConstant
        Private m_RotateAxis2 As SELNETOR.Constants.GeometryAxisConstant
        Private m_RotateAngle1 As Double
        Private m_RotateAngle2 As Double
        Private m_OffsetValue1 As Double   'mm 단위
        Private m_OffsetValue2 As Double   'mm 단위
        Private m_OffsetAxis1 As SELNETOR.Constants.GeometryAxisConstant
        Private m_OffsetAxis2 As SELNETOR.Constants.GeometryAxisConstant
        ''' <summary>
        ''' Both version strings come from the final system's "CreatedVersion" and
        ''' "LastModifiedVersion" attributes, or are empty when there is no final system.
        ''' </summary>
        Private m_CreatedVersion As String
        Private m_LastModifiedVersion As String
        Private m_CuttingPlane As SELNETOR.Constants.GeometryAxisConstant
        Private m_Thickness As Double

        ''' <summary>
        ''' Per-axis rotation components in radians; at most one of each triple is nonzero. They are
        ''' only recomputed when Dimension reaches TwoD (first triple) or ThreeD (second triple), so
        ''' otherwise they keep values from an earlier Create on this instance.
        ''' </summary>
        Private AT1 As Double = 0
        Private AL1 As Double = 0
        Private AH1 As Double = 0
        Private AT2 As Double = 0
        Private AL2 As Double = 0
        Private AH2 As Double = 0

        ''' <summary>
        ''' Per-axis offset components in millimetres, filled like the rotation triples. At use they
        ''' are divided by 1000, so OL1 = 15 becomes 0.015.
        ''' </summary>
        Private OT1 As Double = 0
        Private OL1 As Double = 0
        Private OH1 As Double = 0
        Private OT2 As Double = 0
        Private OL2 As Double = 0
        Private OH2 As Double = 0

        ''' <summary>
        ''' Four slots filled through IndexOfDirection TL, LH and TH; Load clears elements 0 to 2.
        ''' The array reference is ReadOnly, but its elements are reassigned by Load and
        ''' GetExistedRefPlane.
        ''' </summary>
        Public ReadOnly RefPlanes(3) As SolidEdgePart.RefPlane

        Public ReadOnly Property Document As Object
            Get
                Return m_Document
            End Get
        End Property

        Public ReadOnly Property DocumentType As DocumentTypeConstants
            Get
                Return m_DocType
            End Get
        End Property

        Public ReadOnly Property MCPCoor As SolidEdgePart.CoordinateSystem
            Get
                Return m_MCPCoor
            End Get
        End Property

        Public ReadOnly Property Dimension As SELNETOR.Constants.DimensionTypeConstant
            Get
                Return m_Dimension
            End Get
        End Property

        ''' <summary>
        ''' Returns m_CurrentProcess, which Load derives from the stored rotation angles and offset
        ''' distances rather than from a stored process value.
        ''' </summary>
        Public ReadOnly Property Process As SELNETOR.Constants.MCPProcessConstant
            Get
                Return m_CurrentProcess
            End Get
        End Property

        Public ReadOnly Property PointT As Double
            Get
                Return m_PointT
            End Get
        End Property

        Public ReadOnly Property PointL As Double
            Get
                Return m_PointL
            End Get
        End Property

        Public ReadOnly Property PointH As Double
            Get
                Return m_PointH
            End Get
        End Property

        Public ReadOnly Property RotateAxis1 As SELNETOR.Constants.GeometryAxisConstant
            Get
                Return m_RotateAxis1
            End Get
        End Property

        Public ReadOnly Property RotateAxis2 As SELNETOR.Constants.GeometryAxisConstant
            Get
                Return m_RotateAxis2
            End Get
        End Property

        Public ReadOnly Property RotateAngle1 As Double
            Get
                Return m_RotateAngle1
            End Get
        End Property

        Public ReadOnly Property RotateAngle2 As Double
            Get
                Return m_RotateAngle2
            End Get
        End Property

        Public ReadOnly Property OffsetAxis1 As SELNETOR.Constants.GeometryAxisConstant
            Get
                Return m_OffsetAxis1
            End Get
        End Property

        Public ReadOnly Property OffsetAxis2 As SELNETOR.Constants.GeometryAxisConstant
            Get
                Return m_OffsetAxis2
            End Get
        End Property

        Public ReadOnly Property OffsetValue1 As Double
            Get
                Return m_OffsetValue1
            End Get
        End Property

        Public ReadOnly Property OffsetValue2 As Double
            Get
                Return m_OffsetValue2
            End Get
        End Property

        Public ReadOnly Property CreatedVersion As String
            Get
                Return m_CreatedVersion
            End Get
        End Property

        Public ReadOnly Property LastModifiedVersion As String
            Get
                Return m_LastModifiedVersion
            End Get
        End Property

        ''' <summary>
        ''' Reflects only the last Create call; Load never reads a cutting plane from the document.
        ''' </summary>
        Public ReadOnly Property CuttingPlan As SELNETOR.Constants.GeometryAxisConstant
            Get
                Return m_CuttingPlane
            End Get
        End Property

        Public ReadOnly Property Thickness As Double
            Get
                Return m_Thickness
            End Get
        End Property

        ''' <summary>
        ''' Accepts only part or assembly documents and throws ArgumentOutOfRangeException for any
        ''' other type. It then lets Load pick up an existing MCP chain, so the constructor also
        ''' throws when two systems carry the stamp.
        ''' </summary>
        Public Sub New(ByVal DocumentType As SolidEdgeConstants.DocumentTypeConstants, ByVal Document As Object)
            If Not (DocumentType = SolidEdgeConstants.DocumentTypeConstants.igAssemblyDocument) And Not (DocumentType = SolidEdgeConstants.DocumentTypeConstants.igPartDocument) Then
                Dim msg As String = "Document Type이 올바르지 않습니다." + vbCrLf
                msg += "MCP는 Assembly Document 또는 Part Document에만 생성 가능합니다."

                Throw New ArgumentOutOfRangeException("DocumentType", msg)
            End If

            ' Load assigns m_DocType again from the document's own Type, so the value passed in is
            ' checked here but not kept.
            m_Document = Document
            m_DocType = DocumentType
            Call Load(Document)
        End Sub

        ''' <summary>
        ''' Builds or updates the chain for the requested process. It works in order: Load, convert
        ''' the parameters, mark existing stages stale, handle stages 1D through 3D Offset, write
        ''' the parameters to the final system, delete stale stages and then link reference planes.
        ''' Each stage after the first runs only when the previous stage left itself in AuxCoor,
        ''' which happens only when that stage is not the final one.
        ''' </summary>
        Public Sub Create(ByVal seDocument As Object, ByVal mcpInfo As MCPInfomation, ByVal isCreateRefPlane As Boolean)
            Dim Clsid As String = ""
            Dim seDocType As SolidEdgeFramework.DocumentTypeConstants
            Dim seCoorSystems As SolidEdgePart.CoordinateSystems = Nothing
            Dim seEdgeBarFeatures As SolidEdgePart.EdgebarFeatures = Nothing
            Dim seRefPlanes As SolidEdgePart.RefPlanes = Nothing
            Dim NewCoorName As String = ""
            Dim AuxCoor As SolidEdgePart.CoordinateSystem = Nothing

            '문서타입 구하기
            seDocType = CInt(seDocument.Type)

            'Asm문서, Part문서에서 공통되는 값 체크
            If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                ' EdgeBar features and RefPlanes are fetched only for parts and stay Nothing for
                ' assemblies. Every later use of them sits behind the same part-document check.
                seEdgeBarFeatures = seDocument.DesignEdgeBarFeatures
                seRefPlanes = seDocument.RefPlanes
            End If
            ' Both part and assembly documents expose CoordinateSystems, so this collection is
            ' used for every stage.
            seCoorSystems = seDocument.CoordinateSystems

            '각도 값 변환
            Call Load(seDocument)
            ' Load above has just refreshed m_MCPCoor, m_CurrentProcess and the stage slots from
            ' the document, so the steps below see what exists now. Example: Dimension TwoD,
            ' RotateAxis1 = L_Axis, RotateAngle1 = 90 gives AL1 = 90 × π/180 ≈ 1.5708 and AT1 =
            ' AH1 = 0.
            If mcpInfo.Dimension >= SELNETOR.Constants.DimensionTypeConstant.TwoD Then
                'T축회전인 경우 라디언 단위로 변환
                Select Case mcpInfo.RotateAxis1
                    Case SELNETOR.Constants.GeometryAxisConstant.T_Axis
                        AT1 = (mcpInfo.RotateAngle1) * (System.Math.PI / 180)
                        AL1 = 0
                        AH1 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.L_Axis
                        AT1 = 0
                        AL1 = (mcpInfo.RotateAngle1) * (System.Math.PI / 180)
                        AH1 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.H_Axis
                        AT1 = 0
                        AL1 = 0
                        AH1 = (mcpInfo.RotateAngle1) * (System.Math.PI / 180)
                    Case Else
                        AT1 = 0
                        AL1 = 0
                        AH1 = 0
                End Select
                ' Example: OffsetAxis1 = H_Axis with OffsetValue1 = 25 gives OH1 = 25, which the
                ' 2D offset stage later passes as 0.025. An axis outside T, L and H zeroes all
                ' three components.
                Select Case mcpInfo.OffsetAxis1
                    Case SELNETOR.Constants.GeometryAxisConstant.T_Axis
                        OT1 = mcpInfo.OffsetValue1
                        OL1 = 0
                        OH1 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.L_Axis
                        OT1 = 0
                        OL1 = mcpInfo.OffsetValue1
                        OH1 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.H_Axis
                        OT1 = 0
                        OL1 = 0
                        OH1 = mcpInfo.OffsetValue1
                    Case Else
                        OT1 = 0
                        OL1 = 0
                        OH1 = 0
                End Select
            End If
            ' The second rotation and offset pair is converted only for ThreeD; a OneD request
            ' touches neither pair.
            If mcpInfo.Dimension = SELNETOR.Constants.DimensionTypeConstant.ThreeD Then
                'T축회전인 경우 라디언 단위로 변환
                Select Case mcpInfo.RotateAxis2
                    Case SELNETOR.Constants.GeometryAxisConstant.T_Axis
                        AT2 = (mcpInfo.RotateAngle2) * (System.Math.PI / 180)
                        AL2 = 0
                        AH2 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.L_Axis
                        AT2 = 0
                        AL2 = (mcpInfo.RotateAngle2) * (System.Math.PI / 180)
                        AH2 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.H_Axis
                        AT2 = 0
                        AL2 = 0
                        AH2 = (mcpInfo.RotateAngle2) * (System.Math.PI / 180)
                    Case Else
                        AT2 = 0
                        AL2 = 0
                        AH2 = 0
                End Select
                Select Case mcpInfo.OffsetAxis2
                    Case SELNETOR.Constants.GeometryAxisConstant.T_Axis
                        OT2 = mcpInfo.OffsetValue2
                        OL2 = 0
                        OH2 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.L_Axis
                        OT2 = 0
                        OL2 = mcpInfo.OffsetValue2
                        OH2 = 0
                    Case SELNETOR.Constants.GeometryAxisConstant.H_Axis
                        OT2 = 0
                        OL2 = 0
                        OH2 = mcpInfo.OffsetValue2
                    Case Else
                        OT2 = 0
                        OL2 = 0
                        OH2 = 0
                End Select
            End If

            'LegacyMCPCoor에 Current값을 복사
            For idx = 0 To 4
                ' Every existing stage gets its Index rewritten, with State and the MCP flag set
                ' to False. A stage reused below is re-marked State True by SetCoordinateRemark.
                ' Any stage still False when RemoveOldCoordinate runs is deleted. SetInitMCPState
                ' ignores empty slots.
                Call SetInitMCPState(m_MCPCoors(idx), idx)
                ' Copies the object reference, so a legacy slot and a current slot point to the
                ' same system until a stage replaces the current one.
                m_LegacyMCPCoors(idx) = m_MCPCoors(idx)
            Next

            '멤버변수 설정
            m_Document = mcpInfo.Document
            m_Dimension = mcpInfo.Dimension
            ' The value Load read back is moved aside before the requested process replaces it.
            m_LegacyProcess = m_CurrentProcess
            m_CurrentProcess = mcpInfo.Process
            m_RotateAxis1 = mcpInfo.RotateAxis1
            m_RotateAxis2 = mcpInfo.RotateAxis2
            m_RotateAngle1 = mcpInfo.RotateAngle1
            m_RotateAngle2 = mcpInfo.RotateAngle2
            m_OffsetAxis1 = mcpInfo.OffsetAxis1
            m_OffsetAxis2 = mcpInfo.OffsetAxis2
            m_OffsetValue1 = mcpInfo.OffsetValue1
            m_OffsetValue2 = mcpInfo.OffsetValue2
            m_CuttingPlane = mcpInfo.CuttingPlane
            m_Thickness = mcpInfo.Thickness

            ' Kept in millimetres. The 1D stage divides them by 1000, so T = 120 gives an origin
            ' coordinate of 0.12.
            m_PointT = mcpInfo.T
            m_PointL = mcpInfo.L
            m_PointH = mcpInfo.H

            'MCS이름 집어 넣기
            NewCoorName = "1D_T:" & PointT.ToString & ",L:" & PointL.ToString & ",H:" & PointH.ToString

            '--------------------------------------------------------------------------------
            '1D MCS 생성 및 MCS별 Remark 설정
            '--------------------------------------------------------------------------------
            '1D MCPCoor가 존재하지 않을 경우 신규로 생성
            If m_LegacyMCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) Is Nothing And Not m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_1D Then
                ' A new 1D system is created only when there was no 1D stage and 1D is not the
                ' requested final stage. Otherwise the else branch reuses the loaded final system,
                ' or moves the existing 1D system, or creates one when the slot is empty.
                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) = seCoorSystems.Add(m_PointT / 1000, m_PointL / 1000, m_PointH / 1000, 0, 0, 0, False)  ' m 단위로 변환해야 함
                ' CreatedVersion is written only when a system is newly added; a system that is
                ' moved keeps the version it was created with.
                Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
            Else
                '1D Process시 MCPCoor는 자동으로 1D MCS를 대체
                If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_1D And Not m_MCPCoor Is Nothing Then
                    ' Load empties the final system's own slot, so the loaded final system is put
                    ' back here. It is then moved rather than a duplicate being created. If the
                    ' final system was another stage, the old 1D system stays stale in the legacy
                    ' snapshot and is deleted later.
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) = m_MCPCoor
                End If

                '하부공정 실행할 경우 신규 MCS의 위치를 변경
                If m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) Is Nothing Then
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) = seCoorSystems.Add(m_PointT / 1000, m_PointL / 1000, m_PointH / 1000, 0, 0, 0, False)  ' m 단위로 변환해야 함
                    Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
                Else
                    ' Moves the existing system in place, so the same object and its stored Clsid
                    ' are kept and reference planes linked to it stay matched.
                    Call m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).EditRelativeToCoordinateSystem(True, Nothing, Nothing, KeyPointType.igKeyPointNonDefining, m_PointT / 1000, m_PointL / 1000, m_PointH / 1000, 0, 0, 0)  ' m 단위로 변환해야 함
                End If
            End If

            If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                ' In parts the 1D system is reordered behind the third entry of the document's
                ' RefPlanes collection. The document is then rolled to its last feature so the
                ' model is computed to the end.
                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).Reorder(seRefPlanes.Item(3), False)
                Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
            End If
            ' For a newly added system the Clsid is empty, and SetCoordinateRemark then generates
            ' one. A moved system keeps its 8-character Clsid.
            Clsid = CStr(SECommon.GetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD), MCP_CONST_ATTRSETNAME, "Clsid", ""))
            '1D버튼을 눌렀을 경우에는 1D MCS를 m_MCPCoor로 설정
            If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_1D Then
                ' The final stage becomes m_MCPCoor, is shown, and gets the stamp appended to its
                ' name. AuxCoor stays Nothing, so the remaining stages are skipped.
                m_MCPCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD)
                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).Visible = True
                NewCoorName += " [MCP]"
                Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD), SELNETOR.Constants.IndexOfMCP.OneD, True, Clsid)
            Else
                ' A non-final stage is hidden and handed on through AuxCoor as the parent of the
                ' next stage.
                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).Visible = False
                AuxCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD)
                Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD), SELNETOR.Constants.IndexOfMCP.OneD, False, Clsid)
            End If
            ' Renaming only when the text differs leaves an unchanged name alone. Example: T = 10,
            ' L = 20, H = 0 as the final stage gives "1D_T:10,L:20,H:0 [MCP]".
            If Not (NewCoorName = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).Name) Then
                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD).Name = SECommon.GetSafeNameOfCollection(seCoorSystems, NewCoorName)
            End If

            '--------------------------------------------------------------------------------
            '2D MCS 생성 및 MCS별 Remark 설정
            '--------------------------------------------------------------------------------
            'AuxCoor값이 Nothing이 아니면 2D MCS를 AuxCoor위로 생성
            'AuxCoor값이 Nothing일 경우에는 2D MCS를 World기준으로 생성
            If Not AuxCoor Is Nothing Then
                ' The prefix follows whichever rotation component is nonzero. Example: RotateAxis1
                ' = H_Axis at 30 degrees gives "2D_AngleH:30".
                If AT1 <> 0 Then NewCoorName = "2D_AngleT:"
                If AL1 <> 0 Then NewCoorName = "2D_AngleL:"
                If AH1 <> 0 Then NewCoorName = "2D_AngleH:"
                NewCoorName = NewCoorName & mcpInfo.RotateAngle1.ToString

                '2D MCPCoor가 존재하지 않을 경우 신규로 생성
                If m_LegacyMCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) Is Nothing And Not m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D Then
                    ' The rotation is applied relative to AuxCoor with no translation. Because of
                    ' this, the 2D stage follows any later move of the 1D system.
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT1, AL1, AH1)
                    Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)

                    If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                        ' Reordering behind the parent keeps the child after the system it depends
                        ' on in the part's feature order.
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Reorder(AuxCoor, False)
                        Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                    End If
                Else
                    '2D Process시 MCPCoor는 자동으로 2D MCS를 대체
                    If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D And Not m_MCPCoor Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) = m_MCPCoor
                    End If

                    '하부공정 실행할 경우 신규 MCS의 위치를 변경
                    If m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT1, AL1, AH1)
                        Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
                    Else
                        ' Moves the existing 2D system onto the current parent with the new
                        ' rotation instead of adding a new system.
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).EditRelativeToCoordinateSystem(False, AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT1, AL1, AH1)
                        If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                            m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Reorder(AuxCoor, False)
                            Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                        End If
                    End If
                End If
                ' Cleared so that the next stage runs only if this stage hands itself on again
                ' below.
                AuxCoor = Nothing

                Clsid = CStr(SECommon.GetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD), MCP_CONST_ATTRSETNAME, "Clsid", ""))
                '2D버튼을 눌렀을 경우에는 2D MCS를 m_MCPCoor로 설정
                If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D Then
                    m_MCPCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD)
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Visible = True
                    NewCoorName += " [MCP]"
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD), SELNETOR.Constants.IndexOfMCP.TwoD, True, Clsid)
                Else
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Visible = False
                    AuxCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD)
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD), SELNETOR.Constants.IndexOfMCP.TwoD, False, Clsid)
                End If
                If Not (NewCoorName = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Name) Then
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD).Name = SECommon.GetSafeNameOfCollection(seCoorSystems, NewCoorName)
                End If
            End If

            '--------------------------------------------------------------------------------
            '2D Offset MCS 생성 및 MCS별 Remark 설정
            '--------------------------------------------------------------------------------
            '2D MCS이 존재하면 2D MCS위로 2D Offset MCS 생성
            If Not AuxCoor Is Nothing And (Not OT1 = 0 Or Not OL1 = 0 Or Not OH1 = 0) Then
                If OT1 <> 0 Then NewCoorName = "2D_OffsetT:"
                If OL1 <> 0 Then NewCoorName = "2D_OffsetL:"
                If OH1 <> 0 Then NewCoorName = "2D_OffsetH:"
                ' Example: OffsetAxis1 = L_Axis with OffsetValue1 = 15 gives "2D_OffsetL:15"; the
                ' translation passed below is 0.015.
                NewCoorName = NewCoorName & mcpInfo.OffsetValue1.ToString

                If m_LegacyMCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) Is Nothing And Not m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D_Offset Then
                    '현재 공정이 2D Offset공정이 아닐경우에는 AuxCoor를 부모좌표계로 설정하고 2D Offset MCS 생성
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT1 / 1000, OL1 / 1000, OH1 / 1000, 0, 0, 0)  ' m단위로 변환
                    Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)

                    If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Reorder(AuxCoor, False)
                        Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                    End If
                Else
                    '2D Offset Process시 MCPCoor는 자동으로 2D Offset MCS를 대체
                    If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D_Offset And Not m_MCPCoor Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) = m_MCPCoor
                    End If

                    '하부공정 실행할 경우 신규 MCS의 위치를 변경
                    If m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) Is Nothing Then
                        '2D Offset MCS가 존재하지 않을 경우 AuxCoor를 부모좌표계로 설정하고 2D Offset MCS 생성
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT1 / 1000, OL1 / 1000, OH1 / 1000, 0, 0, 0)  ' m단위로 변환
                        Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
                    Else
                        '2D Offset MCS 위치 변경
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).EditRelativeToCoordinateSystem(False, AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT1 / 1000, OL1 / 1000, OH1 / 1000, 0, 0, 0)   ' m단위로 변환
                        If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                            m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Reorder(AuxCoor, False)
                            Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                        End If
                    End If
                End If
                AuxCoor = Nothing

                Clsid = CStr(SECommon.GetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset), MCP_CONST_ATTRSETNAME, "Clsid", ""))
                '2D Offset버튼을 눌렀을 경우에는 2D Offset MCS를 m_MCPCoor로 설정
                If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D_Offset Then
                    m_MCPCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset)
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Visible = True
                    NewCoorName += " [MCP]"
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset), SELNETOR.Constants.IndexOfMCP.TwoDOffset, True, Clsid)
                Else
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Visible = False
                    AuxCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset)
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset), SELNETOR.Constants.IndexOfMCP.TwoDOffset, False, Clsid)
                End If
                If Not (NewCoorName = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Name) Then
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset).Name = SECommon.GetSafeNameOfCollection(seCoorSystems, NewCoorName)
                End If
            End If

            '--------------------------------------------------------------------------------
            '3D MCS 생성 및 MCS별 Remark 설정
            '--------------------------------------------------------------------------------
            '2D Offset 또는 2D MCS가 존재하면 2D Offset MCS 또는 2D MCS 위로 3D MCS 생성
            If Not AuxCoor Is Nothing AndAlso mcpInfo.Process >= SELNETOR.Constants.MCPProcessConstant.Process_2D_Offset Then
                If AT2 <> 0 Then NewCoorName = "3D_AngleT:"
                If AL2 <> 0 Then NewCoorName = "3D_AngleL:"
                If AH2 <> 0 Then NewCoorName = "3D_AngleH:"
                NewCoorName = NewCoorName & mcpInfo.RotateAngle2.ToString

                '3D MCPCoor가 존재하지 않을 경우 신규로 생성
                If m_LegacyMCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) Is Nothing And Not m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D Then
                    ' The second rotation is applied relative to the 2D offset system, or relative
                    ' to the 2D system when the offset stage was skipped.
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT2, AL2, AH2)
                    Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)

                    If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Reorder(AuxCoor, False)
                        Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                    End If
                Else
                    '3D Process시 MCPCoor는 자동으로 3D MCS를 대체
                    If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D And Not m_MCPCoor Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) = m_MCPCoor
                    End If

                    '하부공정 실행할 경우 신규 MCS의 위치를 변경
                    If m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT2, AL2, AH2)
                        Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
                    Else
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).EditRelativeToCoordinateSystem(False, AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, 0, 0, 0, AT2, AL2, AH2)
                        If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                            m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Reorder(AuxCoor, False)
                            Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                        End If
                    End If
                End If
                AuxCoor = Nothing

                Clsid = CStr(SECommon.GetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD), MCP_CONST_ATTRSETNAME, "Clsid", ""))
                '3D 버튼을 눌렀을 경우에는 3D MCS를 m_MCPCoor로 설정
                If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D Then
                    m_MCPCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD)
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Visible = True
                    NewCoorName += " [MCP]"
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD), SELNETOR.Constants.IndexOfMCP.ThreeD, True, Clsid)
                Else
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Visible = False
                    AuxCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD)
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD), SELNETOR.Constants.IndexOfMCP.ThreeD, False, Clsid)
                End If
                If Not (NewCoorName = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Name) Then
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD).Name = SECommon.GetSafeNameOfCollection(seCoorSystems, NewCoorName)
                End If
            End If

            '--------------------------------------------------------------------------------
            '3D Offset MCS 생성 및 MCS별 Remark 설정
            '--------------------------------------------------------------------------------
            '3D MCS이 존재하면 3D MCS위로 3D Offset MCS 생성
            If Not AuxCoor Is Nothing Then
                If OT2 <> 0 Then NewCoorName = "3D_OffsetT:"
                If OL2 <> 0 Then NewCoorName = "3D_OffsetL:"
                If OH2 <> 0 Then NewCoorName = "3D_OffsetH:"
                ' Example: OffsetAxis2 = T_Axis with OffsetValue2 = 5 gives "3D_OffsetT:5".
                NewCoorName = NewCoorName & mcpInfo.OffsetValue2.ToString

                If Not m_LegacyMCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) Is Nothing And Not m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D_Offset Then
                    '현재 공정이 3D Offset공정이 아닐경우에는 AuxCoor를 부모좌표계로 설정하고 3D Offset MCS 생성
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT2 / 1000, OL2 / 1000, OH2 / 1000, 0, 0, 0) ' m단위로 변환
                    Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)

                    If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Reorder(AuxCoor, False)
                        Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                    End If
                Else
                    '3D Offset Process시 Process_3D_Offset는 자동으로 3D Offset MCS를 대체
                    If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D_Offset AndAlso Not m_MCPCoor Is Nothing Then
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) = m_MCPCoor
                    End If

                    '하부공정 실행할 경우 신규 MCS의 위치를 변경
                    If m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) Is Nothing Then
                        '3D Offset MCS가 존재하지 않을 경우 AuxCoor를 부모좌표계로 설정하고 3D Offset MCS 생성
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) = seCoorSystems.AddRelativeToCoordinateSystem(AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT2 / 1000, OL2 / 1000, OH2 / 1000, 0, 0, 0) ' m단위로 변환
                        Call SECommon.SetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset), MCP_CONST_ATTRSETNAME, "CreatedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
                    Else
                        m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).EditRelativeToCoordinateSystem(False, AuxCoor, Nothing, KeyPointType.igKeyPointNonDefining, OT2 / 1000, OL2 / 1000, OH2 / 1000, 0, 0, 0) ' m단위로 변환
                        If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                            m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Reorder(AuxCoor, False)
                            Call SetRollToLastFeature(seEdgeBarFeatures.Count, seDocument)
                        End If
                    End If
                End If
                AuxCoor = Nothing

                Clsid = CStr(SECommon.GetAttributeValue(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset), MCP_CONST_ATTRSETNAME, "Clsid", ""))
                '3D Offset버튼을 눌렀을 경우에는 3D Offset MCS를 m_MCPCoor로 설정
                If m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D_Offset Then
                    m_MCPCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset)
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Visible = True
                    NewCoorName += " [MCP]"
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset), SELNETOR.Constants.IndexOfMCP.ThreeDOffset, True, Clsid)
                Else
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Visible = False
                    ' No stage follows; an AuxCoor left here is released in the cleanup at the end
                    ' of Create.
                    AuxCoor = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset)
                    Call SetCoordinateRemark(m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset), SELNETOR.Constants.IndexOfMCP.ThreeDOffset, False, Clsid)
                End If
                If Not (NewCoorName = m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Name) Then
                    m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset).Name = SECommon.GetSafeNameOfCollection(seCoorSystems, NewCoorName)
                End If
            End If

            ' The full parameter record is written only to the final system. SetCoordinateRemark
            ' removed the Ang* attributes from every stage just before, so after this call only
            ' the final system carries them, and Load reads them back from there.
            Call SetMCSRemark(m_MCPCoor, mcpInfo.T, mcpInfo.L, mcpInfo.H, _
                              mcpInfo.RotateAxis1, mcpInfo.RotateAngle1, mcpInfo.OffsetAxis1, mcpInfo.OffsetValue1, _
                              mcpInfo.RotateAxis2, mcpInfo.RotateAngle2, mcpInfo.OffsetAxis2, mcpInfo.OffsetValue2)

            'TempMCP제거
            Call RemoveOldCoordinate()

            'MCS변수 해제
            For index = 0 To 4
                If m_MCPCoor Is m_MCPCoors(index) Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(m_MCPCoors(index))
                    m_MCPCoors(index) = Nothing
                End If
            Next

            '파츠문서의 경우 신규 참조평면 생성
            If seDocType = SolidEdgeFramework.DocumentTypeConstants.igPartDocument Then
                ' A new set of reference planes is created only when asked for and none is linked
                ' yet. Otherwise the existing planes whose ParentClsid matches the final system
                ' are collected.
                If isCreateRefPlane AndAlso RefPlanes(0) Is Nothing Then
                    Call CreateRefPlane(seDocument)
                Else
                    Call GetExistedRefPlane(seDocument)
                End If
            End If

            ' The modified version is the running application's version. The created version is
            ' read back from the final system, so it survives repeated edits.
            m_LastModifiedVersion = System.Windows.Forms.Application.ProductVersion
            m_CreatedVersion = CStr(SECommon.GetAttributeValue(m_MCPCoor, MCP_CONST_ATTRSETNAME, "CreatedVersion", ""))

            '어셈블리 문서에서 1D작성후에는 사라진 Feature와 Component Cache를 리셋시키기 위해 PathFinder 업데이트
            If seDocType = SolidEdgeFramework.DocumentTypeConstants.igAssemblyDocument Then
                CType(seDocument, SolidEdgeAssembly.AssemblyDocument).UpdatePathfinder(SolidEdgeAssembly.AssemblyPathfinderUpdateConstants.seResume)
            End If

            '해제
            If seCoorSystems Is Nothing = False Then
                ' The collections and AuxCoor obtained during this call are released here;
                ' m_MCPCoor stays referenced for later use.
                Runtime.InteropServices.Marshal.ReleaseComObject(seCoorSystems)
                seCoorSystems = Nothing
            End If
            If seEdgeBarFeatures Is Nothing = False Then
                Runtime.InteropServices.Marshal.ReleaseComObject(seEdgeBarFeatures)
                seEdgeBarFeatures = Nothing
            End If
            If seRefPlanes Is Nothing = False Then
                Runtime.InteropServices.Marshal.ReleaseComObject(seRefPlanes)
                seRefPlanes = Nothing
            End If
            If Not AuxCoor Is Nothing Then
                Runtime.InteropServices.Marshal.ReleaseComObject(AuxCoor)
                AuxCoor = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds state from the document. If the stamp appears on more than one system it
        ''' throws. If no system carries it, it returns with empty slots, while points, angles,
        ''' offsets and process keep their earlier values. Otherwise it reads the parameter record,
        ''' derives Dimension and Process, collects stage systems and links reference planes.
        ''' </summary>
        Public Sub Load(ByVal seDocument As Object)
            Dim attributeSet As SolidEdgeFramework.AttributeSet = Nothing
            Dim seCoorSystems As SolidEdgePart.CoordinateSystems = Nothing
            Dim errorMsg As String = ""
            Dim mcpCount As Integer = 0
            Dim index As Short = 0

            ' These resets run before the document is read, so a document with no stamped system
            ' leaves no final system and empty versions behind.
            m_MCPCoor = Nothing
            m_CreatedVersion = ""
            m_LastModifiedVersion = ""

            m_DocType = CInt(seDocument.Type)
            For lpcnt = 0 To 4
                m_MCPCoors(lpcnt) = Nothing
            Next
            For lpcnt = 0 To 2
                RefPlanes(lpcnt) = Nothing
            Next
            seCoorSystems = seDocument.CoordinateSystems

            '파츠문서에서 [MCP] 문자열을 포함한 MCS 갯수 확인
            For mcpIndex = 1 To seCoorSystems.Count
                ' Contains is ordinal and case sensitive; collection items are 1-based. When
                ' several systems match, m_MCPCoor ends up as the last one and the count triggers
                ' the exception below.
                If seCoorSystems.Item(mcpIndex).Name.Contains(MCP_CONST_STAMP_STRING) Then
                    '해당 문자열을 포함한 MCS 갯수 확인
                    m_MCPCoor = seCoorSystems.Item(mcpIndex)
                    mcpCount += 1
                End If
            Next

            ' Example: two systems named "2D [MCP]" and "3D [MCP]" give mcpCount = 2 and an
            ' exception, so the caller sees the error before any parameter is read.
            If mcpCount > 1 Then
                'MCS가 두개 이상인 경우 에러메세지 출력
                errorMsg = "최종 MCP Coordinate System이 두 개 이상 존재합니다." + vbCrLf
                errorMsg += "Coordinate System의 이름 중 '[MCP]' 를 포함하는 것은 유일해야 합니다."

                Throw New Exception(errorMsg)
            ElseIf m_MCPCoor Is Nothing Then
                Exit Sub
            Else
                ' Each value falls back to its default when the attribute is missing, so a stamped
                ' system without a parameter record loads as zero point, zero angles and zero
                ' offsets.
                attributeSet = SECommon.GetAttributeSet(m_MCPCoor, MCP_CONST_ATTRSETNAME, True)
                m_PointT = SECommon.GetAttributeValue(attributeSet, "T", 0)
                m_PointL = SECommon.GetAttributeValue(attributeSet, "L", 0)
                m_PointH = SECommon.GetAttributeValue(attributeSet, "H", 0)
                ' Axis attributes are read as text and parsed; a stored value that is not an
                ' integer makes Integer.Parse throw FormatException.
                m_RotateAxis1 = Integer.Parse(SECommon.GetAttributeValue(attributeSet, "Ang1RotateAxis", "0").ToString)
                m_RotateAxis2 = Integer.Parse(SECommon.GetAttributeValue(attributeSet, "Ang2RotateAxis", "0").ToString)
                m_RotateAngle1 = SECommon.GetAttributeValue(attributeSet, "Ang1RotateDegree", 0)
                m_RotateAngle2 = SECommon.GetAttributeValue(attributeSet, "Ang2RotateDegree", 0)
                m_OffsetAxis1 = Integer.Parse(SECommon.GetAttributeValue(attributeSet, "Ang1OffsetAxis", "0").ToString)
                m_OffsetAxis2 = Integer.Parse(SECommon.GetAttributeValue(attributeSet, "Ang2OffsetAxis", "0").ToString)
                m_OffsetValue1 = SECommon.GetAttributeValue(attributeSet, "Ang1OffsetDistance", 0)
                m_OffsetValue2 = SECommon.GetAttributeValue(attributeSet, "Ang2OffsetDistance", 0)

                ' Dimension comes only from which angles are nonzero. Example: 30 and 0 give TwoD,
                ' 30 and 45 give ThreeD. A zero first angle with a nonzero second matches no
                ' branch and leaves m_Dimension unchanged.
                If m_RotateAngle1 = 0 And m_RotateAngle2 = 0 Then
                    m_Dimension = SELNETOR.Constants.DimensionTypeConstant.OneD
                ElseIf Not m_RotateAngle1 = 0 And m_RotateAngle2 = 0 Then
                    m_Dimension = SELNETOR.Constants.DimensionTypeConstant.TwoD
                ElseIf Not m_RotateAngle1 = 0 And Not m_RotateAngle2 = 0 Then
                    m_Dimension = SELNETOR.Constants.DimensionTypeConstant.ThreeD
                End If

                ' The first offset distance splits TwoD and the second splits ThreeD. Example:
                ' TwoD with Ang1OffsetDistance = 5 gives Process_2D_Offset. When Dimension matches
                ' none of these branches, the process keeps its earlier value.
                If m_Dimension = SELNETOR.Constants.DimensionTypeConstant.OneD Then
                    m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_1D
                ElseIf m_Dimension = SELNETOR.Constants.DimensionTypeConstant.TwoD And m_OffsetValue1 = 0 Then
                    m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D
                ElseIf m_Dimension = SELNETOR.Constants.DimensionTypeConstant.TwoD And Not m_OffsetValue1 = 0 Then
                    m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_2D_Offset
                ElseIf m_Dimension = SELNETOR.Constants.DimensionTypeConstant.ThreeD And m_OffsetValue2 = 0 Then
                    m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D
                ElseIf m_Dimension = SELNETOR.Constants.DimensionTypeConstant.ThreeD And Not m_OffsetValue2 = 0 Then
                    m_CurrentProcess = SELNETOR.Constants.MCPProcessConstant.Process_3D_Offset
                End If

                ' An Index of 0 or more means the final system was tagged by SetCoordinateRemark
                ' or SetInitMCPState, so the stages are found by their Index attributes. Otherwise
                ' the older naming scheme is used.
                index = CShort(SECommon.GetAttributeValue(attributeSet, "Index", CShort(-1)))

                If index >= 0 Then
                    For idx = 1 To seCoorSystems.Count
                        Dim workCoor As SolidEdgePart.CoordinateSystem
                        Dim workIndex As Short

                        workCoor = seCoorSystems.Item(idx)
                        workIndex = CShort(SECommon.GetAttributeValue(workCoor, MCP_CONST_ATTRSETNAME, "Index", CShort(-1)))
                        ' Any coordinate system with an in-range Index attribute fills that slot;
                        ' when two share an index, the later one in the collection wins.
                        If workIndex >= 0 AndAlso workIndex <= SELNETOR.Constants.IndexOfMCP.ThreeDOffset Then
                            m_MCPCoors(workIndex) = workCoor
                        End If
                    Next
                Else
                    For idx = 1 To seCoorSystems.Count
                        Dim mcs As SolidEdgePart.CoordinateSystem
                        Dim mcsName As String

                        mcs = seCoorSystems.Item(idx)
                        ' Older chains are matched by bare name. Example: "2D_Offset [MCP]"
                        ' becomes "2D_Offset" after the stamp is removed and the text is trimmed.
                        mcsName = mcs.Name.Replace(MCP_CONST_STAMP_STRING, "").Trim

                        Select Case mcsName
                            Case "1D"
                                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.OneD) = mcs
                            Case "2D"
                                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoD) = mcs
                            Case "2D_Offset"
                                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.TwoDOffset) = mcs
                            Case "3D"
                                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeD) = mcs
                            Case "3D_Offset"
                                m_MCPCoors(SELNETOR.Constants.IndexOfMCP.ThreeDOffset) = mcs
                        End Select
                    Next
                End If

                'MCS변수 해제
                If Not (m_MCPCoor Is Nothing) Then
                    ' The final system's slot is emptied here. Create's per-stage branch then puts
                    ' m_MCPCoor back when the same stage is requested again, instead of treating
                    ' it as a separate stage.
                    For index = 0 To 4
                        If m_MCPCoor Is m_MCPCoors(index) Then
                            m_MCPCoors(index) = Nothing
                        End If
                    Next
                End If

                ' GetExistedRefPlane takes a PartDocument, so it is reached only for parts; the
                ' document is passed through as the late-bound Object.
                If m_DocType = DocumentTypeConstants.igPartDocument Then
                    Call GetExistedRefPlane(seDocument)
                End If

                '해제
                If Not (attributeSet Is Nothing) Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(attributeSet)
                    attributeSet = Nothing
                End If

                If Not (m_MCPCoor Is Nothing) Then
                    ' Read from the final system after it is known to exist; a system missing
                    ' either attribute yields an empty string.
                    m_CreatedVersion = CStr(SE.SECommon.GetAttributeValue(m_MCPCoor, MCP_CONST_ATTRSETNAME, "CreatedVersion", ""))
                    m_LastModifiedVersion = CStr(SE.SECommon.GetAttributeValue(m_MCPCoor, MCP_CONST_ATTRSETNAME, "LastModifiedVersion", ""))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Index must be 0 to 4, otherwise IndexOutOfRangeException is thrown. After Load it
        ''' returns the stage systems found, with the final system's slot empty. After Create every
        ''' slot has been cleared, so it returns Nothing until Load runs again.
        ''' </summary>
        Public Function MCPCoors(ByVal Index As Integer) As SolidEdgePart.CoordinateSystem
            If Index < 0 Or Index > 4 Then
                Throw New IndexOutOfRangeException("Index parameter는 0부터 4까지의 정수만 사용할 수 있습니다.")
            End If

            Return m_MCPCoors(Index)
        End Function

        ''' <summary>
        ''' Links reference planes to the final system. A plane belongs to it when the plane's
        ''' ParentClsid attribute equals the system's Clsid, and its Direction attribute picks the
        ''' slot.
        ''' </summary>
        Private Sub GetExistedRefPlane(ByVal partDocument As SolidEdgePart.PartDocument)
            Dim index As Integer = Process - 1  '공정 Enum값에서 - IndexOfMCP.OneD 를 해야 MCP인덱스로 변환
            Dim parentClsid As String               '참조평면의 부모 MCS clsid
            Dim parentIndex As Short                '참조평면의 부모 MCS index
            Dim direction As String                 '참조평면 방향
            Dim clsid As String '참조평면의 MCS clsid

            ' A Process value below 1, such as the default 0, gives a negative index and ends the
            ' search before any plane is read.
            If index < 0 Then Exit Sub
            If MCPCoor Is Nothing Then Exit Sub

            ' A final system without a Clsid cannot be matched to any plane, so no plane is
            ' linked.
            clsid = CStr(SECommon.GetAttributeValue(MCPCoor, MCP_CONST_ATTRSETNAME, "Clsid", ""))
            If clsid = "" Then
                Exit Sub
            End If

            '모든 참조평면 조회
            For rpIndex = 1 To partDocument.RefPlanes.Count
                '참조평면 속성 조회 : 부모 MCS clsid
                parentClsid = CStr(SECommon.GetAttributeValue(partDocument.RefPlanes.Item(rpIndex), MCP_CONST_ATTRSETNAME, "ParentClsid", ""))
                parentIndex = CShort(SECommon.GetAttributeValue(partDocument.RefPlanes.Item(rpIndex), MCP_CONST_ATTRSETNAME, "Index", CShort(-1)))

                '찾아진 MCP클래스 MCS의 Clsid와 같은 Clsid를 가진 참조평면 존재 시 등록
                If clsid = parentClsid Then
                    direction = CStr(SECommon.GetAttributeValue(partDocument.RefPlanes.Item(rpIndex), MCP_CONST_ATTRSETNAME, "Direction", ""))
                    Select Case direction
                        Case "TL"
                            RefPlanes(IndexOfDirection.TL) = partDocument.RefPlanes.Item(rpIndex)
                        Case "LH"
                            RefPlanes(IndexOfDirection.LH) = partDocument.RefPlanes.Item(rpIndex)
                        Case "TH"
                            RefPlanes(IndexOfDirection.TH) = partDocument.RefPlanes.Item(rpIndex)
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns False only for a system tagged with an Index whose State is False, that is, one
        ''' marked stale by SetInitMCPState and not re-marked by SetCoordinateRemark. A system
        ''' without an Index attribute counts as valid.
        ''' </summary>
        Private Function isValidCoordinate(ByVal seCoor As SolidEdgePart.CoordinateSystem) As Boolean
            Dim index As Short = CShort(SECommon.GetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Index", CShort(-1)))
            Dim state As Boolean = CBool(SECommon.GetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "State", False))

            If index >= 0 And Not state Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Deletes the legacy systems that SetInitMCPState marked and no stage re-marked, then
        ''' releases every slot but the final system's, which stays in use. The slots are all
        ''' Nothing afterwards.
        ''' </summary>
        Private Sub RemoveOldCoordinate()
            For index = 0 To 4
                ' Legacy slots whose system was reused by a stage were re-marked with State True
                ' during Create, so they pass the check and are not deleted.
                If Not isValidCoordinate(m_LegacyMCPCoors(index)) And Not m_LegacyMCPCoors(index) Is Nothing Then
                    m_LegacyMCPCoors(index).Delete()
                    Runtime.InteropServices.Marshal.ReleaseComObject(m_LegacyMCPCoors(index))
                    m_LegacyMCPCoors(index) = Nothing
                End If
            Next
            For index = 0 To 4
                If Not m_MCPCoors(index) Is Nothing Then
                    If Not m_MCPCoors(index) Is m_MCPCoor Then Runtime.InteropServices.Marshal.ReleaseComObject(m_MCPCoors(index))
                    m_MCPCoors(index) = Nothing
                End If
            Next
        End Sub

        ''' <summary>
        ''' Stamps one stage system: version, stage Index, Clsid, State True and the final flag. It
        ''' then removes the Ang* parameter attributes. Because SetMCSRemark runs after all stages,
        ''' the full parameter record ends up only on the final system.
        ''' </summary>
        Private Sub SetCoordinateRemark(ByVal seCoor As SolidEdgePart.CoordinateSystem, ByVal Index As Integer, ByVal isMCP As Boolean, ByVal Clsid As String)
            ' A Clsid that is Nothing or not exactly 8 characters long, such as the empty string
            ' read from a new system, is replaced with a fresh 8-character random hex code. An
            ' existing one is kept, so linked reference planes still match.
            If Clsid Is Nothing OrElse (Not (Clsid.Length = 8)) Then Clsid = SELNETOR.Math.Arithmetic.CreateRandomHexCode(8)
            '속성관리
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "LastModifiedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Index", AttributeTypeConstants.seInteger, Index, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Clsid", AttributeTypeConstants.seStringUnicode, Clsid, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "State", AttributeTypeConstants.seBoolean, True, True)
            ' The attribute named like the set itself records whether this stage is the final MCP
            ' system.
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, MCP_CONST_ATTRSETNAME, AttributeTypeConstants.seBoolean, isMCP, True)
            '이전버전호환 속성 제거
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang1RotateAxis")
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang1RotateDegree")
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang1OffsetDistance")
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang2RotateAxis")
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang2RotateDegree")
            SECommon.RemoveAttribute(seCoor, MCP_CONST_ATTRSETNAME, "Ang2OffsetDistance")
        End Sub

        ''' <summary>
        ''' Marks an existing stage as stale before Create rebuilds the chain; an empty slot is
        ''' skipped. The stage Index is rewritten so that Load can still find the system by index.
        ''' </summary>
        Private Sub SetInitMCPState(ByVal seObject As Object, ByVal index As Integer)
            If seObject Is Nothing Then Exit Sub
            '속성관리
            SECommon.SetAttributeValue(seObject, MCP_CONST_ATTRSETNAME, "Index", SolidEdgeFramework.AttributeTypeConstants.seInteger, index, True)
            SECommon.SetAttributeValue(seObject, MCP_CONST_ATTRSETNAME, "State", SolidEdgeFramework.AttributeTypeConstants.seBoolean, False, True)
            SECommon.SetAttributeValue(seObject, MCP_CONST_ATTRSETNAME, MCP_CONST_ATTRSETNAME, SolidEdgeFramework.AttributeTypeConstants.seBoolean, False, True)
        End Sub

        ''' <summary>
        ''' Writes the full parameter record that Load reads back. It also marks the system as last
        ''' modified by the running application version. Axis values arrive as Integers converted
        ''' from the axis enum.
        ''' </summary>
        Private Sub SetMCSRemark(ByVal seCoor As SolidEdgePart.CoordinateSystem, ByVal T As Double, ByVal L As Double, ByVal H As Double, _
                                 ByVal Ang1RotateAxis As Integer, ByVal Ang1RotateDegree As Double, ByVal Ang1OffsetAxis As Integer, ByVal Ang1OffsetDistance As Double, _
                                 ByVal Ang2RotateAxis As Integer, ByVal Ang2RotateDegree As Double, ByVal Ang2OffsetAxis As Integer, ByVal Ang2OffsetDistance As Double)
            '속성관리
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "LastModifiedVersion", AttributeTypeConstants.seStringUnicode, System.Windows.Forms.Application.ProductVersion, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "T", SolidEdgeFramework.AttributeTypeConstants.seDouble, T, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "L", SolidEdgeFramework.AttributeTypeConstants.seDouble, L, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "H", SolidEdgeFramework.AttributeTypeConstants.seDouble, H, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang1RotateAxis", SolidEdgeFramework.AttributeTypeConstants.seInteger, Ang1RotateAxis, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang1RotateDegree", SolidEdgeFramework.AttributeTypeConstants.seDouble, Ang1RotateDegree, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang1OffsetAxis", SolidEdgeFramework.AttributeTypeConstants.seInteger, Ang1OffsetAxis, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang1OffsetDistance", SolidEdgeFramework.AttributeTypeConstants.seDouble, Ang1OffsetDistance, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang2RotateAxis", SolidEdgeFramework.AttributeTypeConstants.seInteger, Ang2RotateAxis, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang2RotateDegree", SolidEdgeFramework.AttributeTypeConstants.seDouble, Ang2RotateDegree, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang2OffsetAxis", SolidEdgeFramework.AttributeTypeConstants.seInteger, Ang2OffsetAxis, True)
            SECommon.SetAttributeValue(seCoor, MCP_CONST_ATTRSETNAME, "Ang2OffsetDistance", SolidEdgeFramework.AttributeTypeConstants.seDouble, Ang2OffsetDistance, True)
        End Sub

        ''' <summary>
        ''' Called with the EdgeBar feature count, so it rolls the part to its last feature. Any
        ''' exception, for example from an index that does not resolve to a feature, is swallowed,
        ''' so Create continues regardless.
        ''' </summary>
        Private Sub SetRollToLastFeature(ByVal Index As Integer, ByVal partDocument As SolidEdgePart.PartDocument)
            Try
                With partDocument.DesignEdgebarFeatures.Item(Index)
                    .RollToFeature()
                End With
            Catch

            End Try
        End Sub

    End Class

End Namespace
