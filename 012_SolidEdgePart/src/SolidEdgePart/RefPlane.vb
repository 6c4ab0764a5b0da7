' Dispatch view of one reference plane, reduced to its read-write Name, fetched by DispId 102.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("2BAE0540-35FE-11CE-B307-0800363A1E02")> _
Public Interface RefPlane

  <DispId(102)> _
  Property Name As <MarshalAs(UnmanagedType.BStr)> String

End Interface

End Namespace
