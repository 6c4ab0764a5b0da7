' Same document-kind codes as SolidEdgeConstants.DocumentTypeConstants. Because numbering starts
' at 1, a zero-initialised variable of this type matches no member.
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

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
