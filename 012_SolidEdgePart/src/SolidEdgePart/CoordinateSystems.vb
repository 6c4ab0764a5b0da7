' Collection of coordinate systems with Count, an indexer and two creation methods, each returning
' the new CoordinateSystem. DispId 0 plus DefaultMember let callers write systems(index), and
' IEnumerable supports For Each. Add takes only offset, rotation and parent-rotation values.
' AddRelativeToCoordinateSystem takes an existing system, an optional edge and KeyPointType flags
' besides the offsets and rotations.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
System.Reflection.DefaultMember("Item"), _
Guid("A71C54F3-F998-11D2-BEE5-080036B4D502"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface CoordinateSystems
  Inherits System.Collections.IEnumerable

  <DispId(5)> _
  ReadOnly Property Count As Integer

  ''' <summary>
  ''' Index crosses as a VARIANT, so callers are not limited to passing an Integer.
  ''' </summary>
  <DispId(0)> _
  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.CoordinateSystem

  ''' <summary>
  ''' All seven arguments are optional VARIANTs. The offsets and rotations are untyped, so the
  ''' caller decides which numeric type is passed.
  ''' </summary>
  <DispId(6)> _
  Function Add(<[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XOffset As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YOffset As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZOffset As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XRotation As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YRotation As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZRotation As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> RotateRelativeToParent As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.CoordinateSystem


  ''' <summary>
  ''' RelativeToCoordSystem is the only required argument, and KeyPointFlags may combine
  ''' KeyPointType bits with Or.
  ''' </summary>
  <DispId(9)> _
  Function AddRelativeToCoordinateSystem(<[In](), MarshalAs(UnmanagedType.Interface)> RelativeToCoordSystem As SolidEdgePart.CoordinateSystem, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.IDispatch)> AnyEdgeToDefineOrigin As Object, _
             <[In](), [Optional]()> KeyPointFlags As SolidEdgeFramework.KeyPointType, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XOffset As Object, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YOffset As Object, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZOffset As Object, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> XRotation As Object, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> YRotation As Object, _
             <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ZRotation As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.CoordinateSystem

End Interface

End Namespace
