' Document-kind codes from 1 to 12, with no zero member, identical to
' SolidEdgeFramework.DocumentTypeConstants. If one enum is edited, change both together.
Imports System.Runtime.InteropServices

Namespace SolidEdgeConstants

Public Enum DocumentTypeConstants

  igAssemblyDocument = 3
  igAssemblyViewerDocument = 11
  igDraftDocument = 2
  igPartDocument = 1
  igPartViewerDocument = 12
  igSheetMetalDocument = 4
  igSyncAssemblyDocument = 10
  igSyncPartDocument = 8
  igSyncSheetMetalDocument = 9
  igUnknownDocument = 5
  igWeldmentAssemblyDocument = 7
  igWeldmentDocument = 6

End Enum

End Namespace
