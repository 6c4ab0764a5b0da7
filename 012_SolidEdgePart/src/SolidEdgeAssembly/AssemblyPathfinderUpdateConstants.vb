' Numeric codes passed to AssemblyDocument.UpdatePathfinder, sent to the COM server as plain
' integers, so the values must stay fixed.
Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

Public Enum AssemblyPathfinderUpdateConstants

  seCollapse = 6
  seExpandAll = 5
  seRebuild = 2
  seResume = 4
  seSuspend = 3
  seUpdate = 1

End Enum

End Namespace
