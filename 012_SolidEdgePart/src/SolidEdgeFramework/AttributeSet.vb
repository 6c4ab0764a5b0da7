' Indexable, enumerable collection of Attribute objects. DefaultMember plus DispId 0 let callers
' write set(index), and IEnumerable lets For Each walk the items.
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

<ComImport(), _
System.Reflection.DefaultMember("Item"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("89694167-9634-11D3-A3FE-0004AC969602")> _
Public Interface AttributeSet
  Inherits System.Collections.IEnumerable

  <DispId(0)> _
  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.Attribute

End Interface

End Namespace
