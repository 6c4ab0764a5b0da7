Imports System.Runtime.InteropServices

Namespace SolidEdgeConstants

''' <summary>
''' The scope GUID and name make this local enum type-equivalent to the library's enum. The values
''' must match the library exactly.
''' </summary>
<TypeIdentifier("c467a6f5-27ed-11d2-be30-080036b4d502", "SolidEdgeConstants.DocumentTypeConstants")> _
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
