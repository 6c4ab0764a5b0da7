' Key-point selectors whose values are single bits, so several can be combined with Or; for
' example, igKeyPointStart Or igKeyPointEnd gives 3. The coordinate system methods take these as
' KeyPointFlags.
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

''' <summary>
''' TypeIdentifier gives the enum an identity by GUID and name, so it counts as equivalent to a type
''' with the same identity in another assembly.
''' </summary>
<TypeIdentifier("8a7efa3a-f000-11d1-bdfc-080036b4d502", "SolidEdgeFramework.KeyPointType")> _
Public Enum KeyPointType

  igKeyPointCallback = 32768
  igKeyPointCenter = 4
  igKeyPointEnd = 2
  igKeyPointHorizontalSilhouette = 128
  igKeyPointInteriorNode = 512
  igKeyPointInteriorPole = 1024
  igKeyPointMajorAxis = 8
  igKeyPointMinorAxis = 16
  igKeyPointMiddle = 32
  igKeyPointNonDefining = 16384
  igKeyPointPointOnly = 64
  igKeyPointStart = 1
  igKeyPointVerticalSilhouette = 256

End Enum

End Namespace
