Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

''' <summary>
''' Calls go through IDispatch by DispId, so only the DispIds must match the library.
''' </summary>
<ComImport(), _
Guid("00C6BF00-483B-11CE-951A-08003601BE52"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
TypeIdentifier()> _
Public Interface AssemblyDocument

  <DispId(24654)> _
  Sub UpdatePathfinder(UpdateType As SolidEdgeAssembly.AssemblyPathfinderUpdateConstants)

End Interface

End Namespace
