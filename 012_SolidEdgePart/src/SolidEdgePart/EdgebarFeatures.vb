' Collection returned by PartDocument.DesignEdgebarFeatures. Item yields untyped dispatch objects,
' so each feature must be cast or late-bound, and the collection can be walked with For Each or
' with Count and indexing.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
System.Reflection.DefaultMember("Item"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("2F1D1DB0-FE35-4B99-91AB-86A7BCF3F685")> _
Public Interface EdgebarFeatures
  Inherits System.Collections.IEnumerable

  <DispId(5)> _
  ReadOnly Property Count As Integer

  <DispId(0)> _
  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object

End Interface

End Namespace
