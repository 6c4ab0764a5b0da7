Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

<TypeIdentifier("3e2b3bd4-f0b9-11d1-bdfd-080036b4d502", "SolidEdgeAssembly.AssemblyPathfinderUpdateConstants")> _
Public Enum AssemblyPathfinderUpdateConstants

  ''' <summary>
  ''' The values are not in declaration order. Keep the library's numbers.
  ''' </summary>
  seCollapse = 6
  seExpandAll = 5
  seRebuild = 2
  seResume = 4
  seSuspend = 3
  seUpdate = 1

End Enum

End Namespace
