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
        public DrawingView DrawingView { get; set; }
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

    /// <summary>
    /// A drawing view of a model on a sheet (Parent): a front view (model x to the right, z up) at
    /// Origin on the sheet, ScaleFactor sheet metres per model metre, Size wide and high around
    /// Origin. What is drawn in the view lies on its own Sheet.
    /// </summary>
    public class DrawingView : SeObject
    {
        public DrawingView(string name, ModelLink link, Sheet sheet) { Name = name; ModelLink = link; Parent = sheet; Sheet = new Sheet(name, sheet.Parent); }
        public string Name { get; set; }
        public int Type => 1298446368;
        public ModelLink ModelLink { get; }
        public Sheet Parent { get; }
        public Sheet Sheet { get; }
        /// <summary>Its place (from 1) among its sheet's views.</summary>
        public int Index => Parent.DrawingViews.items.IndexOf(this) + 1;
        public bool Crop { get; set; }
        public double ScaleFactor { get; set; } = 1;
        public double OriginX { get; set; } = 0.2;
        public double OriginY { get; set; } = 0.15;
        public double Size { get; set; } = 0.2;
        public int Updates { get; private set; }
        public CoordinateSystems2d CoordinateSystems2d { get; } = new CoordinateSystems2d();

        /// <summary>The files the view shows, the linked model first.</summary>
        public ModelMembers ModelMembers
        {
            get
            {
                var members = new ModelMembers();
                members.items.Add(new ModelMember((string)ModelLink.ModelDocument.GetType().GetProperty("Name").GetValue(ModelLink.ModelDocument)));
                return members;
            }
        }

        public void GetOrigin(out double x, out double y) { x = OriginX; y = OriginY; }
        public void ModelToView(double x, double y, double z, out double sheetX, out double sheetY)
        {
            sheetX = OriginX + ScaleFactor * x;
            sheetY = OriginY + ScaleFactor * z;
        }
        /// <summary>The view's own 2D space lies on the sheet's here (no rotation): the point is kept.</summary>
        public void SheetToView(double sheetX, double sheetY, out double x, out double y)
        {
            x = sheetX;
            y = sheetY;
        }
        public void Range(out double x1, out double y1, out double x2, out double y2)
        {
            x1 = OriginX - Size / 2; y1 = OriginY - Size / 2;
            x2 = OriginX + Size / 2; y2 = OriginY + Size / 2;
        }
        public void Update() => Updates++;
    }

    public class ModelMember : SeObject
    {
        public ModelMember(string fileName) { FileName = fileName; }
        public string FileName { get; }
    }

    public class ModelMembers : SeCollection { }

    public class CoordinateSystems2d : SeCollection { }

    /// <summary>What a click picked: the graphic (Object) and the drawing view it lies in.</summary>
    public class Reference : SeObject
    {
        public Reference(object graphic, DrawingView view) { Object = graphic; ImmediateParent = view; }
        public object Object { get; }
        public DrawingView ImmediateParent { get; }
    }

    public class DrawingViews : SeCollection
    {
        internal DrawingView Add(DrawingView view) { items.Add(view); return view; }
    }

    public class Sheet : SeObject
    {
        public Sheet(string name, DraftDocument parent) { Name = name; Parent = parent; Lines2d = new Lines2d(this); }
        public string Name { get; set; }
        public DraftDocument Parent { get; }
        public DrawingViews DrawingViews { get; } = new DrawingViews();
        public Lines2d Lines2d { get; }
        public TextBoxes TextBoxes { get; } = new TextBoxes();
        public Circles2d Circles2d { get; } = new Circles2d();
    }

    /// <summary>A circle on a sheet, in metres.</summary>
    public class Circle2d : SeObject
    {
        internal Circle2d(double x, double y, double radius) { X = x; Y = y; Radius = radius; }
        public double X { get; }
        public double Y { get; }
        public double Radius { get; set; }
        public GeometryStyle2d Style { get; } = new GeometryStyle2d();
        public AttributeSets AttributeSets { get; } = new AttributeSets();
        public void GetCenterPoint(out double x, out double y) { x = X; y = Y; }
    }

    public class Circles2d : SeCollection
    {
        public Circle2d AddByCenterRadius(double x, double y, double radius)
        {
            var circle = new Circle2d(x, y, radius);
            items.Add(circle);
            return circle;
        }
    }

    /// <summary>How a text box's text is set: size (metres), colour, font, alignment.</summary>
    public class TextEdit : SeObject
    {
        public double TextSize { get; set; } = 0.0035;
        public int Color { get; set; }
        public string Font { get; set; } = "Arial";
        public int HorizontalAlignment { get; set; }
    }

    /// <summary>A text box on a sheet: origin (its first corner), size and angle, in metres and radians.</summary>
    public class TextBox : SeObject
    {
        internal TextBox(double x, double y, double width, double height, double angle) { X = x; Y = y; Width = width; Height = height; Angle = angle; }
        public double X { get; private set; }
        public double Y { get; private set; }
        public double Width { get; set; }
        public double Height { get; set; }
        public double Angle { get; private set; }
        public string Text { get; set; } = "";
        public int VerticalAlignment { get; set; }
        public int BorderLineColor { get; set; }
        public TextEdit Edit { get; } = new TextEdit();
        public void Range(out double x1, out double y1, out double x2, out double y2) { x1 = X; y1 = Y; x2 = X + Width; y2 = Y + Height; }
        /// <summary>Moves the box by the step from (x1, y1) to (x2, y2).</summary>
        public void Move(double x1, double y1, double x2, double y2) { X += x2 - x1; Y += y2 - y1; }
        public AttributeSets AttributeSets { get; } = new AttributeSets();
        public double RotationAngle => Angle;
        public void GetOrigin(out double x, out double y, out double z) { x = X; y = Y; z = 0; }
        public void Rotate(double Angle, double x, double y)
        {
            double c = Math.Cos(Angle), s = Math.Sin(Angle), dx = X - x, dy = Y - y;
            X = x + c * dx - s * dy;
            Y = y + s * dx + c * dy;
            this.Angle += Angle;
        }
    }

    public class TextBoxes : SeCollection
    {
        public TextBox AddByTwoPoints(double x1, double y1, double z1, double x2, double y2, double z2)
        {
            var box = new TextBox(Math.Min(x1, x2), Math.Min(y1, y2), Math.Abs(x2 - x1), Math.Abs(y2 - y1), 0);
            items.Add(box);
            return box;
        }
        public TextBox AddByHtWdAng(double x, double y, double z, double Height, double Width, double Angle)
        {
            var box = new TextBox(x, y, Width, Height, Angle);
            items.Add(box);
            return box;
        }
    }

    /// <summary>How a 2D element is drawn.</summary>
    public class GeometryStyle2d : SeObject
    {
        public int LinearColor { get; set; }
        public double Width { get; set; }
        public string DashName { get; set; } = "Continuous";
    }

    /// <summary>A line on a sheet, from (X1, Y1) to (X2, Y2) in metres.</summary>
    public class Line2d : SeObject
    {
        readonly Lines2d owner;
        internal Line2d(Lines2d owner, double x1, double y1, double x2, double y2) { this.owner = owner; X1 = x1; Y1 = y1; X2 = x2; Y2 = y2; }
        /// <summary>The sheet the line is on.</summary>
        public Sheet Parent => owner.Parent;
        public double X1 { get; private set; }
        public double Y1 { get; private set; }
        public double X2 { get; private set; }
        public double Y2 { get; private set; }
        public string Name { get; set; } = "";
        public int Type => 760091584;
        public GeometryStyle2d Style { get; } = new GeometryStyle2d();
        public AttributeSets AttributeSets { get; } = new AttributeSets();
        /// <summary>Direction from the start point; setting it turns the line about its start.</summary>
        public double Angle
        {
            get => Math.Atan2(Y2 - Y1, X2 - X1);
            set { double length = Length; X2 = X1 + length * Math.Cos(value); Y2 = Y1 + length * Math.Sin(value); }
        }

        /// <summary>Setting it moves the end point along the line.</summary>
        public double Length
        {
            get => Math.Sqrt((X2 - X1) * (X2 - X1) + (Y2 - Y1) * (Y2 - Y1));
            set { double angle = Angle; X2 = X1 + value * Math.Cos(angle); Y2 = Y1 + value * Math.Sin(angle); }
        }
        public void GetStartPoint(out double x, out double y) { x = X1; y = Y1; }
        public void GetEndPoint(out double x, out double y) { x = X2; y = Y2; }
        public void SetStartPoint(double x, double y) { X1 = x; Y1 = y; }
        public void SetEndPoint(double x, double y) { X2 = x; Y2 = y; }
        /// <summary>Turns the line by Angle (radians) about (x, y).</summary>
        public void Rotate(double Angle, double x, double y)
        {
            double c = Math.Cos(Angle), s = Math.Sin(Angle);
            double x1 = X1 - x, y1 = Y1 - y, x2 = X2 - x, y2 = Y2 - y;
            X1 = x + c * x1 - s * y1; Y1 = y + s * x1 + c * y1;
            X2 = x + c * x2 - s * y2; Y2 = y + s * x2 + c * y2;
        }
        public void Delete() => owner.items.Remove(this);
    }

    public class Lines2d : SeCollection
    {
        internal Lines2d(Sheet sheet) { Parent = sheet; }
        public Sheet Parent { get; }
        public Line2d AddBy2Points(double x1, double y1, double x2, double y2)
        {
            var line = new Line2d(this, x1, y1, x2, y2);
            items.Add(line);
            return line;
        }
        public Line2d AddByPointAngleLength(double x, double y, double angle, double length) =>
            AddBy2Points(x, y, x + length * Math.Cos(angle), y + length * Math.Sin(angle));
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
        public DraftDocument(string name) { Name = name; FullName = name; ActiveSheet = new Sheet("Sheet1", this); }
        public int Type => 2;
        public string Name { get; set; }
        public string FullName { get; set; }
        public Sheet ActiveSheet { get; }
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
        public DrawingView AddView(string name, object model) => ActiveSheet.DrawingViews.Add(new DrawingView(name, new ModelLink(model), ActiveSheet));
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
