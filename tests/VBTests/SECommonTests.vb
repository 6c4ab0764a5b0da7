Imports SELNETOR.SE
Imports SolidEdge.StandIn
Imports Xunit

''' <summary>SECommon's helpers on stand-in Solid Edge objects.</summary>
Public Class SECommonTests

    <Fact>
    Public Sub DistanceToPlaneIsSignedAndNeedsThreeCoordinates()
        ' The plane z = 1: a point above it, one below.
        Assert.Equal(2.0, SECommon.GetDistancePoint3dToPlane(New Double() {0, 0, 1}, New Double() {0, 0, 1}, New Double() {5, 5, 3}))
        ' The point at the origin is one unit below the plane, so the distance comes out negative:
        ' 0 minus 1 gives -1.
        Assert.Equal(-1.0, SECommon.GetDistancePoint3dToPlane(New Double() {0, 0, 1}, New Double() {0, 0, 1}, New Double() {0, 0, 0}))
        ' A point with only two coordinates makes the helper throw ArrayTypeMismatchException.
        Assert.Throws(Of ArrayTypeMismatchException)(Function() SECommon.GetDistancePoint3dToPlane(New Double() {0, 0}, New Double() {0, 0, 1}, New Double() {0, 0, 0}))
    End Sub

    <Fact>
    Public Sub SafeNamesAreNumberedPastTheTakenOnes()
        Dim part As New PartDocument("Bracket.par")
        part.CoordinateSystems.Add(0, 0, 0, 0, 0, 0, False).Name = "Bolt"
        part.CoordinateSystems.Add(0, 0, 0, 0, 0, 0, False).Name = "Bolt_1"
        part.CoordinateSystems.Add(0, 0, 0, 0, 0, 0, False).Name = "Nut_7"
        Dim systems As Object = ComProxy.Wrap(part.CoordinateSystems)
        ' A name that nothing in the collection holds comes back unchanged.
        Assert.Equal("Washer", SECommon.GetSafeNameOfCollection(systems, "Washer"))
        ' Bolt and Bolt_1 are both taken, so the next free suffix is _2.
        Assert.Equal("Bolt_2", SECommon.GetSafeNameOfCollection(systems, "Bolt"))
        ' A name already ending in a number is counted on from that number, so Nut_7 gives Nut_8,
        ' not Nut_7_1.
        Assert.Equal("Nut_8", SECommon.GetSafeNameOfCollection(systems, "Nut_7"))
        Assert.True(SECommon.IsExistInSECollection(systems, "Bolt_1"))
        ' An object that is no collection makes the lookup throw NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Function() SECommon.IsExistInSECollection(New Object(), "Bolt"))
    End Sub

    <Fact>
    Public Sub PointsOnViewLinesAndCircles()
        Dim line As Object = ComProxy.Wrap(New DVLine2d(0, 0, 0.1, 0.1))
        Assert.True(SECommon.isPointOnDVGraphic(line, 0.05, 0.05))
        ' This point sits 0.01 above the line y = x, so it is off the segment from (0, 0) to (0.1,
        ' 0.1).
        Assert.False(SECommon.isPointOnDVGraphic(line, 0.05, 0.06))
        Dim circle As Object = ComProxy.Wrap(New DVCircle2d(0.2, 0.2, 0.05))
        ' The point (0.25, 0.2) lies exactly one radius, 0.05, to the right of the centre (0.2,
        ' 0.2), so it is on the circle.
        Assert.True(SECommon.isPointOnDVGraphic(circle, 0.25, 0.2, 4))
        ' The centre is inside the circle but not on its edge.
        Assert.False(SECommon.isPointOnDVGraphic(circle, 0.2, 0.2, 4))
        ' Something without a Type is no view graphic.
        Assert.Throws(Of MissingMemberException)(Function() SECommon.isPointOnDVGraphic(New Object(), 0, 0))
    End Sub
End Class
