' Selectors for CoordinateSystem.Axis: 1 to 3 are axes and 4 to 6 are planes, while 0 is not a
' member.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

Public Enum CoordinateSystemFeatureConstants

  seCoordSysXAxis = 1
  seCoordSysXYPlane = 4
  seCoordSysYAxis = 2
  seCoordSysYZPlane = 5
  seCoordSysZAxis = 3
  seCoordSysZXPlane = 6

End Enum

End Namespace
