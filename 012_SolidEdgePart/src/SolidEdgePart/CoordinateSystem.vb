' Late-bound dispatch view of one coordinate system. It can be renamed, shown or hidden, deleted,
' moved in the feature order, and redefined against another coordinate system, and Axis returns
' one of its axes or planes.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("A71C54E7-F998-11D2-BEE5-080036B4D502")> _
Public Interface CoordinateSystem

  ''' <summary>
  ''' AxisType takes CoordinateSystemFeatureConstants, which names planes as well as axes, for
  ''' example seCoordSysXYPlane = 4. The result comes back as an untyped dispatch object.
  ''' </summary>
  <DispId(6)> _
  ReadOnly Property Axis(<[In]()> AxisType As SolidEdgePart.CoordinateSystemFeatureConstants) As <MarshalAs(UnmanagedType.IDispatch)> Object

  <DispId(5)> _
  Property Name As <MarshalAs(UnmanagedType.BStr)> String

  <DispId(7)> _
  Sub [Delete]()
  <DispId(10)> _
  Property Visible As Boolean

  <DispId(5009)> _
  Sub Reorder(<[In](), MarshalAs(UnmanagedType.IDispatch)> TargetFeature As Object, <[In]()> InsertBefore As Boolean)

  ''' <summary>
  ''' Only the first flag is required; every other argument is optional. The offsets and rotations
  ''' travel as VARIANTs, matching the argument list of
  ''' CoordinateSystems.AddRelativeToCoordinateSystem.
  ''' </summary>
  <DispId(12)> _
  Sub EditRelativeToCoordinateSystem(<[In]()> MakeThisCoordSysNonRelative As Boolean, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Interface)> RelativeToCoordSystem As SolidEdgePart.CoordinateSystem, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.IDispatch)> AnyEdgeToDefineOrigin As Object, _
         <[In](), [Optional]()> KeyPointFlags As SolidEdgeFramework.KeyPointType, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XOffset As Object, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YOffset As Object, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZOffset As Object, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XRotation As Object, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YRotation As Object, _
         <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZRotation As Object)

End Interface

End Namespace
