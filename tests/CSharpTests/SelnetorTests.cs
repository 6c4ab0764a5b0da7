/*
 * Tests for SELNETOR's math, graphics and encryption helpers, run without any window. Planes built
 * from three points or from a normal, a point and an X direction are crossed with straight, half
 * and segment lines. The 2D point-on-entity checks, angle normalising, random hex codes and
 * factorial are checked against worked values. An encrypted record is decrypted back and refused
 * when changed, and SEED decrypts one known block.
 */
using System;
using Microsoft.VisualBasic;
using SELNETOR.Graphics;
using SELNETOR.LED.EncryptDecrypt;
using SELNETOR.Math;
using Xunit;

namespace CSharpTests
{
    public class SelnetorTests
    {
        /// <summary>
        /// A null point fails first, so a missing intersection is reported as such before the
        /// coordinates are compared to nine places.
        /// </summary>
        static void AssertPoint(double x, double y, double z, Point3d p)
        {
            Assert.NotNull(p);
            Assert.Equal(x, p.X, 9);
            Assert.Equal(y, p.Y, 9);
            Assert.Equal(z, p.Z, 9);
        }

        [Fact]
        public void PlaneCrossesStraightHalfAndSegmentLines()
        {
            // z = 2 from three points; the same plane from a normal, a point and an X direction.
            var fromPoints = new ReferenePlane(new Point3d(0, 0, 2), new Point3d(1, 0, 2), new Point3d(0, 1, 2));
            // A normal of length 5 through (3,3,2) gives the same z = 2 plane. The normal is
            // stored at unit length.
            var fromNormal = new ReferenePlane(new Vector3d(0, 0, 5), new Point3d(3, 3, 2), new Vector3d(2, 0, 0));
            Assert.Equal(1.0, fromNormal.NormalVector.Length(), 9);
            foreach (var plane in new[] { fromPoints, fromNormal })
            {
                // A vertical line through (1,1,10) meets z = 2 at (1,1,2). A line along X never
                // meets it and yields null.
                AssertPoint(1, 1, 2, plane.GetCrossPointWithLineStraight(new LineStraight(new Point3d(1, 1, 10), new Vector3d(0, 0, 1))));
                Assert.Null(plane.GetCrossPointWithLineStraight(new LineStraight(new Point3d(1, 1, 10), new Vector3d(1, 0, 0))));

                // Pointing down from z = 10, the half line reaches the plane. Pointing up, the
                // plane lies behind its start and there is no crossing.
                AssertPoint(1, 1, 2, plane.GetCrossPointWithLineHalf(new LineHalf(new Point3d(1, 1, 10), new Vector3d(0, 0, -1))));
                Assert.Null(plane.GetCrossPointWithLineHalf(new LineHalf(new Point3d(1, 1, 10), new Vector3d(0, 0, 1))));

                // From (0,0,0) to (4,2,4), z reaches 2 halfway along, at (2,1,2).
                Assert.True(plane.GetCrossPointWithLineSegment(new LineSegment(new Point3d(0, 0, 0), new Point3d(4, 2, 4)), out double x, out double y, out double z));
                AssertPoint(2, 1, 2, new Point3d(x, y, z));
                // The segment spans z 3 to 5 and stops short of z = 2.
                Assert.Null(plane.GetCrossPointWithLineSegment(new LineSegment(new Point3d(0, 0, 3), new Point3d(0, 0, 5))));
            }
            // Three collinear points span no plane, and a zero normal has no direction. Both
            // constructors throw.
            Assert.Throws<Exception>(() => new ReferenePlane(new Point3d(0, 0, 0), new Point3d(1, 1, 1), new Point3d(2, 2, 2)));
            Assert.Throws<Exception>(() => new ReferenePlane(new Vector3d(0, 0, 0), new Point3d(0, 0, 0), new Vector3d(1, 0, 0)));
        }

        [Fact]
        public void PointsOnViewGraphics()
        {
            Assert.True(Geometry.isPointOnLine2d(0, 0, 2, 2, 1, 1.000001, 5));
            // (3,3) lies on y = x beyond the end point (2,2) and is refused, so the check is
            // bounded by the end points.
            Assert.False(Geometry.isPointOnLine2d(0, 0, 2, 2, 3, 3, 5));
            // (1,0) is exactly the radius 1 away from the centre (1,1).
            Assert.True(Geometry.isPointOnCircle2d(1, 1, 1, 1, 0, 5));
            // Quarter arc from 0 to π/2: (0, 1) is on it, (0, -1) only on its circle; a negative sweep turns it round.
            Assert.True(Geometry.isPointOnArc2d(0, 0, 1, 0, Math.PI / 2, 0, 1, 5));
            Assert.False(Geometry.isPointOnArc2d(0, 0, 1, 0, Math.PI / 2, 0, -1, 5));
            Assert.True(Geometry.isPointOnArc2d(0, 0, 1, 0, -Math.PI / 2, 0, -1, 5));
            // [0,2] and [2,2] share the point 2 and count as overlapping. [0,2] and [2.1,3] leave
            // a gap.
            Assert.True(Geometry.isOverlappedSection(0, 2, 2, 2));
            Assert.False(Geometry.isOverlappedSection(0, 2, 2.1, 3));
            // Quadratic spline through (0,0) and (2,0) pulled up by (1,2): its middle is (1,1).
            var pts = new[] { new Point2d(0, 0), new Point2d(1, 2), new Point2d(2, 0) };
            // At the middle the three points weigh 1/4, 1/2 and 1/4, so y = 0.5·2 = 1. The control
            // point (1,2) itself is off the curve.
            Assert.True(Geometry.isPointOnBSplineCurve2d(0, 2, pts, new double[] { 1, 1, 1 }, 3, 1, 1, 1e-3));
            Assert.False(Geometry.isPointOnBSplineCurve2d(0, 2, pts, new double[] { 1, 1, 1 }, 3, 1, 2, 1e-3));
            var r = new double[3];
            // The X unit vector turned a quarter turn about Z becomes (0,1,0), written into r.
            Geometry.Rotate3d(new double[] { 1, 0, 0 }, GeometryAxisConstant.ZAxis, Math.PI / 2, r);
            AssertPoint(0, 1, 0, new Point3d(r[0], r[1], r[2]));
        }

        [Fact]
        public void ArithmeticRules()
        {
            // 3π less 2π is π, and -π/2 plus 2π is 3π/2.
            Assert.Equal(Math.PI, Arithmetic.GetPositiveAngle(3 * Math.PI), 9);
            Assert.Equal(1.5 * Math.PI, Arithmetic.GetPositiveAngle(-Math.PI / 2), 9);
            // A VB Collection keyed by code holding all sixteen hex digits.
            var taken = new Collection();
            foreach (var code in "0123456789ABCDEF") taken.Add(code.ToString(), code.ToString());
            taken.Remove("7");
            // Every one-digit code but 7 is taken: the code is 7, drawn again until it is free.
            Assert.Equal("7", Arithmetic.CreateRandomHexCode(1, taken));
            // A negative argument throws ArithmeticException, and 5! = 1·2·3·4·5 = 120.
            Assert.Throws<ArithmeticException>(() => Arithmetic.Factorial(-1));
            Assert.Equal(120, Arithmetic.Factorial(5));
        }

        [Fact]
        public void LastRunRecordRoundTripsAndRefusesTampering()
        {
            var enc = new InitEncDec();
            enc.EncryptofResult("CarLine", out string part1, "2026-12-15", out string part2);
            // Decrypting with the same name and both parts gives the plain text back.
            enc.DecryptofResult("CarLine", part1, part2, out string plain);
            Assert.Equal("2026-12-15", plain);
            // Dropping part2's first character and padding with "0" gives an empty result rather
            // than an exception, and so does a different name.
            enc.DecryptofResult("CarLine", part1, part2.Substring(1) + "0", out plain);
            Assert.Equal("", plain);
            enc.DecryptofResult("OtherProduct", part1, part2, out plain);
            Assert.Equal("", plain);
        }

        [Fact]
        public void SeedDecryptsThePublishedVector()
        {
            // RFC 4269, B.1: zero key, plaintext 00..0F.
            var zeroKey = new string[16];
            for (int i = 0; i < 16; i++) zeroKey[i] = "0";
            // The cipher text goes in as a hex string and the key as sixteen strings. The plain
            // text comes back as upper-case hex.
            Assert.Equal("000102030405060708090A0B0C0D0E0F", new SELNETOR_SEED.SEED().Decryption("5EBAC6E0054E166819AFF1CC6D346CDB", zeroKey));
        }
    }
}
