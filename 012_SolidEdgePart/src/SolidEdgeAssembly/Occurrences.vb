Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

''' <summary>
''' The occurrences (placed parts and subassemblies) of an assembly, indexed from 1. Bound by name
''' (IDispatch::GetIDsOfNames).
''' </summary>
<ComImport(), _
Guid("600251C4-E2F4-11D2-BED3-080036B4D502"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
System.Reflection.DefaultMember("Item")> _
Public Interface Occurrences
  Inherits System.Collections.IEnumerable

  ReadOnly Property Count As Integer

  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeAssembly.Occurrence

End Interface

''' <summary>
''' One placed part or subassembly; OccurrenceDocument is its document (a part or an assembly).
''' </summary>
<ComImport(), _
Guid("600251C5-E2F4-11D2-BED3-080036B4D502"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface Occurrence

  ReadOnly Property Name As <MarshalAs(UnmanagedType.BStr)> String

  ReadOnly Property OccurrenceDocument As <MarshalAs(UnmanagedType.IDispatch)> Object

End Interface

End Namespace
