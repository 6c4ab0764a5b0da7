Namespace CarLine
''' <summary>
''' One car line to draw: an axis of an MCP coordinate system, with its model (3D) and view (2D)
''' end points.
''' </summary>
Friend Class DrawingItem
    Public Axis As ModCommon.AxisType
    Public isBase As Boolean
    Public Coordinate As Object
    Public Dimension As ModCommon.DimensionType
    ''' <summary>The coordinate system's value on this axis, in millimetres.</summary>
    Public Location As Double
    Public StartPoint3d As clsPoint3D
    Public EndPoint3d As clsPoint3D
    Public StartPoint2d As clsPoint3D
    Public EndPoint2d As clsPoint3D
End Class

Public Class clsPoint3D
    Public X As Double
    Public Y As Double
    Public Z As Double
End Class

''' <summary>
''' A window's rectangle in screen pixels, as GetWindowRect fills it.
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
Public Structure RECT
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
End Structure
End Namespace
