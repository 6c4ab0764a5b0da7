' Option codes used by the RefPlanes creation methods, covering 0 to 27 with no gaps though listed
' out of order. A new variable of this type starts at 0, which is igRefEleInit. The values go to
' the COM server as integers, so add new members without renumbering existing ones.
Imports System.Runtime.InteropServices

Namespace SolidEdgePart

Public Enum ReferenceElementConstants

  ig3PointPlane = 18
  igAngular = 12
  igCurveEnd = 15
  igCurveStart = 14
  igFlipNormal = 24
  igNormalSide = 2
  igNormalToCurve = 13
  igNormalToCurveAtArcLengthRatio = 21
  igNormalToCurveAtDistance = 16
  igNormalToCurveAtDistanceAlongCurve = 20
  igNormalToCurveAtKeyPoint = 22
  igParallel = 11
  igParallelThroughPoint = 19
  igPivotEnd = 4
  igPivotStart = 3
  igPlaneAlignX = 9
  igPlaneAlignY = 10
  igPlaneByMirror = 23
  igPlaneFlipHorizontal = 7
  igPlaneFlipVertical = 8
  igPlaneRotateLeft = 5
  igPlaneRotateRight = 6
  igReverseNormalSide = 1
  igTangentToFace = 17
  igTangentToSurfaceAtAngle = 25
  igTangentToSurfaceAtKeypoint = 26
  igAtAngleToSurfaceAtKeypoint = 27
  igRefEleInit = 0

End Enum

End Namespace
