' Declares a late-bound dispatch view of an assembly document, so calls go through
' IDispatch::Invoke and the order of members here does not matter. Only the members listed can be
' reached through this type.
Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

<ComImport(), _
Guid("00C6BF00-483B-11CE-951A-08003601BE52"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface AssemblyDocument

  <DispId(24654)> _
  Sub UpdatePathfinder(UpdateType As SolidEdgeAssembly.AssemblyPathfinderUpdateConstants)

  ' Members without a DispId are bound by name (IDispatch::GetIDsOfNames).
  ReadOnly Property Name As <MarshalAs(UnmanagedType.BStr)> String

  ReadOnly Property FullName As <MarshalAs(UnmanagedType.BStr)> String

  ReadOnly Property Occurrences As <MarshalAs(UnmanagedType.Interface)> SolidEdgeAssembly.Occurrences

  ReadOnly Property SelectSet As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.SelectSet

  ''' <summary>
  ''' Both arguments and the result cross as IDispatch pointers. The result arrives as a plain
  ''' Object that callers must cast or late-bind.
  ''' </summary>
  Function CreateReference(<[In](), MarshalAs(UnmanagedType.Interface)> Occurrence As SolidEdgeAssembly.Occurrence, _
                           <[In](), MarshalAs(UnmanagedType.IDispatch)> Entity As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object

End Interface

End Namespace
