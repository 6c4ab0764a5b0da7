' Dispatch view of one named attribute. Its Value travels as a VARIANT, so it is not tied to one
' .NET type, and its Name is read-only.
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

<ComImport(), _
Guid("89694165-9634-11D3-A3FE-0004AC969602"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface Attribute

  ' Bound by name (IDispatch::GetIDsOfNames).
  Property Value As Object

  ReadOnly Property Name As <MarshalAs(UnmanagedType.BStr)> String

End Interface

End Namespace
