' Collection of reference planes, reached through PartDocument.RefPlanes, with Count, VARIANT
' indexing and two creation methods that each return the new RefPlane. Parent geometry is passed
' as an untyped dispatch object, so a RefPlane taken from Item may be passed as ParentPlane. Side
' and position choices are passed as ReferenceElementConstants values.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
Guid("9025F1C0-35F9-11CE-B307-0800363A1E02"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
System.Reflection.DefaultMember("Item")> _
Public Interface RefPlanes
  Inherits System.Collections.IEnumerable

  <DispId(5)> _
  ReadOnly Property Count As Integer

  <DispId(0)> _
  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.RefPlane

  ''' <summary>
  ''' Distance is a Double. NormalSide takes a ReferenceElementConstants value such as igNormalSide
  ''' (2) or igReverseNormalSide (1), and the four trailing VARIANTs are optional.
  ''' </summary>
  <DispId(101)> _
  Function AddParallelByDistance(<[In](), MarshalAs(UnmanagedType.IDispatch)> ParentPlane As Object, _
                                 <[In]()> Distance As Double, _
                                 <[In]()> NormalSide As SolidEdgePart.ReferenceElementConstants, _
                                 <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByVal Pivot As Object, _
                                 <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByVal PivotOrigin As Object, _
                                 <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByVal Local As Object, _
                                 <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ByVal FlipNormal As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.RefPlane

  ''' <summary>
  ''' Unlike in AddParallelByDistance, the orientation argument is a required VARIANT; only Local
  ''' and ParentCurve may be left out.
  ''' </summary>
  <DispId(104)> _
  Function AddNormalToCurve(<[In](), MarshalAs(UnmanagedType.IDispatch)> Curve As Object, _
               <[In]()> PlanePoint As SolidEdgePart.ReferenceElementConstants, _
               <[In](), MarshalAs(UnmanagedType.Struct)> OrientationPlaneOrPivot As Object, _
               <[In]()> PivotOrigin As SolidEdgePart.ReferenceElementConstants, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> Local As Object, _
               <[In](), [Optional](), MarshalAs(UnmanagedType.Struct)> ParentCurve As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.RefPlane


End Interface

End Namespace
