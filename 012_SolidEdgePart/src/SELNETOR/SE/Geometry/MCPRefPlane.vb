Imports SELNETOR.Constants
Imports SolidEdgeFramework

Namespace SELNETOR.SE.Geometry

    Partial Public Class MCP

        ''' <summary>
        ''' Makes the three reference planes of the final system, each on one of its planes: TL on
        ''' XY, LH on YZ, TH on ZX. Each gets the "MCP" set with ParentClsid (the final system's
        ''' Clsid), Index and Direction, as GetExistedRefPlane reads them back, and is kept in
        ''' RefPlanes by direction.
        ''' </summary>
        Private Sub CreateRefPlane(ByVal partDocument As SolidEdgePart.PartDocument)
            Dim planes() As SolidEdgePart.CoordinateSystemFeatureConstants = {SolidEdgePart.CoordinateSystemFeatureConstants.seCoordSysXYPlane, _
                                                                              SolidEdgePart.CoordinateSystemFeatureConstants.seCoordSysYZPlane, _
                                                                              SolidEdgePart.CoordinateSystemFeatureConstants.seCoordSysZXPlane}
            Dim directions() As String = {"TL", "LH", "TH"}
            Dim clsid As String

            If MCPCoor Is Nothing Then Exit Sub
            clsid = CStr(SECommon.GetAttributeValue(MCPCoor, MCP_CONST_ATTRSETNAME, "Clsid", ""))

            For direction As Integer = IndexOfDirection.TL To IndexOfDirection.TH
                RefPlanes(direction) = partDocument.RefPlanes.AddParallelByDistance(MCPCoor.Axis(planes(direction)), 0, SolidEdgePart.ReferenceElementConstants.igNormalSide, Local:=False)
                SECommon.SetAttributeValue(RefPlanes(direction), MCP_CONST_ATTRSETNAME, "ParentClsid", AttributeTypeConstants.seStringUnicode, clsid, True)
                SECommon.SetAttributeValue(RefPlanes(direction), MCP_CONST_ATTRSETNAME, "Index", AttributeTypeConstants.seInteger, Process - 1, True)
                SECommon.SetAttributeValue(RefPlanes(direction), MCP_CONST_ATTRSETNAME, "Direction", AttributeTypeConstants.seStringUnicode, directions(direction), True)
            Next
        End Sub

    End Class

End Namespace
