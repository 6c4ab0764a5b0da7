// Stand-in for the Solid Edge host (a CAD system, not rebuilt here): the 2D graphics of drafts
// and drawing views, kept as coordinates (metres on the sheet); nothing is drawn.
using System;
using System.Linq;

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

    /// <summary>The link from a drawing view to the model it shows.</summary>
    public class ModelLink : SeObject
    {
        public ModelLink(object modelDocument) { ModelDocument = modelDocument; }
        public object ModelDocument { get; }
    }

    public class ModelLinks : SeCollection { }

    /// <summary>A drawing view of a model on a sheet.</summary>
    public class DrawingView : SeObject
    {
        public DrawingView(string name, ModelLink link) { Name = name; ModelLink = link; }
        public string Name { get; set; }
        public ModelLink ModelLink { get; }
        public bool Crop { get; set; }
        public double ScaleFactor { get; set; } = 1;
    }

    public class DrawingViews : SeCollection
    {
        public DrawingView Add(DrawingView view) { items.Add(view); return view; }
    }

    public class Sheet : SeObject
    {
        public Sheet(string name) { Name = name; }
        public string Name { get; set; }
        public DrawingViews DrawingViews { get; } = new DrawingViews();
    }

    /// <summary>A draft's units: none are kept.</summary>
    public class UnitsOfMeasure : SeCollection { }

    /// <summary>The highlight sets of a draft: only how many were added is kept.</summary>
    public class HighlightSets : SeCollection
    {
        public object Add() { var set = new HighlightSets(); items.Add(set); return set; }
    }

    /// <summary>A draft document with its active sheet; its model links are those of the sheet's views.</summary>
    public class DraftDocument : SeObject
    {
        public DraftDocument(string name) { Name = name; FullName = name; }
        public int Type => 2;
        public string Name { get; set; }
        public string FullName { get; set; }
        public Sheet ActiveSheet { get; } = new Sheet("Sheet1");
        public UnitsOfMeasure UnitsOfMeasure { get; } = new UnitsOfMeasure();
        public HighlightSets HighlightSets { get; } = new HighlightSets();
        public object DocumentEvents() => this;

        public ModelLinks ModelLinks
        {
            get
            {
                var links = new ModelLinks();
                links.items.AddRange(ActiveSheet.DrawingViews.All<DrawingView>().Select(v => v.ModelLink));
                return links;
            }
        }

        /// <summary>Places a view of a model on the active sheet, as the user would.</summary>
        public DrawingView AddView(string name, object model) => ActiveSheet.DrawingViews.Add(new DrawingView(name, new ModelLink(model)));
    }

    /// <summary>The locate options and click events of a command's mouse.</summary>
    public class Mouse : SeObject
    {
        public bool DynamicsMode { get; set; }
        public bool EnabledMove { get; set; }
        public int ScaleMode { get; set; }
        public int WindowTypes { get; set; }
        public int LocateMode { get; set; }
        public void ClearLocateFilter() { }
        public void AddToLocateFilter(object filter) { }

        /// <summary>A click on the sheet at (x, y), on graphic (or nothing), as Solid Edge reports it.</summary>
        public void Click(double x, double y, object graphic) =>
            Raise("MouseClick", (short)1, (short)0, x, y, 0.0, null, 0, graphic);
    }

    /// <summary>A command run by a program: Start raises Activate; setting Done ends it with Terminate.</summary>
    public class Command : SeObject
    {
        bool done;
        public Mouse Mouse { get; } = new Mouse();
        public bool Done
        {
            get => done;
            set { done = value; if (value) Raise("Terminate"); }
        }
        public void Start() => Raise("Activate");
    }
}
