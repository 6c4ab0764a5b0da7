// Stand-in for the Solid Edge host (a CAD system, not rebuilt here): the 2D graphics of drafts
// and drawing views, kept as coordinates (metres on the sheet); nothing is drawn.
using System;

namespace SolidEdge.StandIn
{
    /// <summary>A line of a drawing view (its Type is seDVLine2d).</summary>
    public class DVLine2d : SeObject
    {
        public DVLine2d(double x1, double y1, double x2, double y2) { X1 = x1; Y1 = y1; X2 = x2; Y2 = y2; }
        public double X1 { get; }
        public double Y1 { get; }
        public double X2 { get; }
        public double Y2 { get; }
        public int Type => 877758166;
        public void GetStartPoint(out double x, out double y) { x = X1; y = Y1; }
        public void GetEndPoint(out double x, out double y) { x = X2; y = Y2; }
    }

    /// <summary>A circle of a drawing view (its Type is seDVCircle2d).</summary>
    public class DVCircle2d : SeObject
    {
        public DVCircle2d(double x, double y, double radius) { X = x; Y = y; Radius = radius; }
        public double X { get; }
        public double Y { get; }
        public double Radius { get; }
        public int Type => -2074243498;
        public void GetCenterPoint(out double x, out double y) { x = X; y = Y; }
    }
}
