' Dispatch view of a part document that exposes only two collections, EdgebarFeatures and
' RefPlanes, each fetched by its fixed DispId.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

<ComImport(), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("23C52E80-4698-11CE-B307-0800363A1E02")> _
Public Interface PartDocument

  <DispId(24717)> _
  ReadOnly Property DesignEdgebarFeatures As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.EdgebarFeatures

  <DispId(24677)> _
  ReadOnly Property RefPlanes As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.RefPlanes

End Interface

End Namespace
