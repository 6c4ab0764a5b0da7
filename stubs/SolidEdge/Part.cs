// Stand-in for the Solid Edge host (a CAD system, not rebuilt here): part documents with their
// coordinate systems, reference planes, features and attribute sets. Geometry is kept as numbers
// (origins, rotations); nothing is drawn.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace SolidEdge.StandIn
{
    /// <summary>A list indexed from 1 or by Name, as Solid Edge's collections are.</summary>
    public abstract class SeCollection : SeObject, IEnumerable
    {
        internal readonly List<object> items = new List<object>();
        public int Count => items.Count;
        public object Item(object index)
        {
            if (index is string name)
                return items.FirstOrDefault(i => string.Equals((string)i.GetType().GetProperty("Name")?.GetValue(i), name, StringComparison.OrdinalIgnoreCase))
                    ?? throw new COMException("No item named " + name);
            int n = Convert.ToInt32(index);
            if (n < 1 || n > items.Count) throw new COMException("No item " + n);
            return items[n - 1];
        }
        internal IEnumerable<T> All<T>() => items.Cast<T>();
        public IEnumerator GetEnumerator() => items.ToList().GetEnumerator();
    }

    public class Attribute : SeObject
    {
        public Attribute(string name, int type) { Name = name; Type = type; }
        public string Name { get; }
        public int Type { get; }
        object value;

        /// <summary>Kept as the attribute's own type (AttributeTypeConstants): what is set is converted to it.</summary>
        public object Value
        {
            get => value;
            set => this.value = value != null && types.TryGetValue(Type, out var type) ? Convert.ChangeType(value, type) : value;
        }

        static readonly Dictionary<int, Type> types = new Dictionary<int, Type>
        {
            [2] = typeof(short), [5] = typeof(double), [8] = typeof(string), [11] = typeof(bool), [64] = typeof(string),
        };
    }

    public class AttributeSet : SeCollection
    {
        public AttributeSet(string name) { Name = name; }
        public string Name { get; }
        public string SetName => Name;
        public Attribute Add(string name, object type)
        {
            if (All<Attribute>().Any(a => a.Name == name)) throw new COMException("Attribute exists: " + name);
            var attribute = new Attribute(name, Convert.ToInt32(type));
            items.Add(attribute);
            return attribute;
        }
        public void Remove(string name) => items.RemoveAll(a => ((Attribute)a).Name == name);
    }

    public class AttributeSets : SeCollection
    {
        public AttributeSet Add(string name)
        {
            if (All<AttributeSet>().Any(a => a.Name == name)) throw new COMException("Attribute set exists: " + name);
            var set = new AttributeSet(name);
            items.Add(set);
            return set;
        }
        public void Remove(string name)
        {
            if (items.RemoveAll(a => ((AttributeSet)a).Name == name) == 0) throw new COMException("No attribute set " + name);
        }
    }

    /// <summary>Anything in a model that can carry attribute sets and sits in the feature tree.</summary>
    public abstract class Feature : SeObject
    {
        public string Name { get; set; }
        public string DisplayName => Name;
        public AttributeSets AttributeSets { get; } = new AttributeSets();
        public bool Visible { get; set; } = true;
    }

    /// <summary>A plane: a point on it and its unit normal, in metres.</summary>
    public class RefPlane : Feature
    {
        public RefPlane(string name, double[] root, double[] normal) { Name = name; Root = root; Normal = normal; }
        public double[] Root { get; }
        public double[] Normal { get; }
        public void GetRootPoint(ref Array point) { for (int i = 0; i < 3; i++) point.SetValue(Root[i], i); }
        public void GetNormal(ref Array normal) { for (int i = 0; i < 3; i++) normal.SetValue(Normal[i], i); }
    }

    public class RefPlanes : SeCollection
    {
        public RefPlanes()
        {
            items.Add(new RefPlane("Top (xy)", new double[3], new[] { 0.0, 0, 1 }));
            items.Add(new RefPlane("Right (yz)", new double[3], new[] { 1.0, 0, 0 }));
            items.Add(new RefPlane("Front (xz)", new double[3], new[] { 0.0, 1, 0 }));
        }

        /// <summary>A plane parallel to ParentPlane at Distance along its normal.</summary>
        public RefPlane AddParallelByDistance(object ParentPlane, double Distance, object NormalSide, object Pivot, object PivotOrigin, object Local, object FlipNormal)
        {
            var parent = (RefPlane)ParentPlane;
            var plane = new RefPlane("Plane " + (items.Count + 1),
                parent.Root.Select((r, i) => r + Distance * parent.Normal[i]).ToArray(), parent.Normal);
            items.Add(plane);
            return plane;
        }
    }

    /// <summary>An edge between two points (an axis of a coordinate system), in metres.</summary>
    public class Edge : SeObject
    {
        public Edge(double[] start, double[] end) { Start = start; End = end; }
        public double[] Start { get; }
        public double[] End { get; }
        public void GetEndPoints(ref Array StartPoint, ref Array EndPoint)
        {
            for (int i = 0; i < 3; i++) { StartPoint.SetValue(Start[i], i); EndPoint.SetValue(End[i], i); }
        }
    }

    /// <summary>
    /// A coordinate system: origin (metres) and rotations about X, Y, Z (radians, applied in that
    /// order), relative to another coordinate system or to the model.
    /// </summary>
    public class CoordinateSystem : Feature
    {
        internal readonly CoordinateSystems owner;
        internal CoordinateSystem(CoordinateSystems owner, string name) { this.owner = owner; Name = name; }
        public object Parent => owner.Document;
        public CoordinateSystem RelativeTo { get; private set; }
        public double[] Origin { get; private set; } = new double[3];
        public double[] Rotation { get; private set; } = new double[3];

        internal void Set(CoordinateSystem relativeTo, object x, object y, object z, object rx, object ry, object rz)
        {
            RelativeTo = relativeTo;
            Origin = new[] { Num(x), Num(y), Num(z) };
            Rotation = new[] { Num(rx), Num(ry), Num(rz) };
        }

        static double Num(object value) => value == null ? 0 : Convert.ToDouble(value);

        /// <summary>
        /// Origin and rotations; relative to relativeTo when it is the system this one was placed on.
        /// Each value may be left out, as COM's optional arguments are.
        /// </summary>
        public void GetOrientation([Optional, DefaultParameterValue(0.0)] out double x, [Optional, DefaultParameterValue(0.0)] out double y,
            [Optional, DefaultParameterValue(0.0)] out double z, [Optional, DefaultParameterValue(0.0)] out double rx,
            [Optional, DefaultParameterValue(0.0)] out double ry, [Optional, DefaultParameterValue(0.0)] out double rz, object relativeTo = null)
        {
            x = Origin[0]; y = Origin[1]; z = Origin[2];
            rx = Rotation[0]; ry = Rotation[1]; rz = Rotation[2];
        }

        public void EditRelativeToCoordinateSystem(bool MakeThisCoordSysNonRelative, object RelativeToCoordSystem, object AnyEdgeToDefineOrigin, object KeyPointFlags,
            object XOffset, object YOffset, object ZOffset, object XRotation, object YRotation, object ZRotation) =>
            Set(MakeThisCoordSysNonRelative ? null : (CoordinateSystem)RelativeToCoordSystem, XOffset, YOffset, ZOffset, XRotation, YRotation, ZRotation);

        /// <summary>The model position of a point given in this system's axes.</summary>
        public double[] ToModel(double[] p)
        {
            double[] v = (double[])p.Clone();
            Rotate(v, 0, Rotation[0]); Rotate(v, 1, Rotation[1]); Rotate(v, 2, Rotation[2]);
            v = v.Select((c, i) => c + Origin[i]).ToArray();
            return RelativeTo == null ? v : RelativeTo.ToModel(v);
        }

        static void Rotate(double[] v, int axis, double angle)
        {
            int a = (axis + 1) % 3, b = (axis + 2) % 3;
            double c = Math.Cos(angle), s = Math.Sin(angle), va = v[a], vb = v[b];
            v[a] = c * va - s * vb;
            v[b] = s * va + c * vb;
        }

        /// <summary>Axis 1..3 (X, Y, Z) as a unit edge from the origin, in model space.</summary>
        public Edge Item(object index)
        {
            int axis = Convert.ToInt32(index) - 1;
            var unit = new double[3];
            unit[axis] = 1;
            return new Edge(ToModel(new double[3]), ToModel(unit));
        }

        /// <summary>Axes 1..3 as edges, planes 4..6 (XY, YZ, ZX) as reference planes through the origin.</summary>
        public object Axis(object axisType)
        {
            int type = Convert.ToInt32(axisType);
            if (type <= 3) return Item(type);
            int normalAxis = type == 4 ? 2 : type == 5 ? 0 : 1;
            var origin = ToModel(new double[3]);
            var tip = Item(normalAxis + 1).End;
            return new RefPlane(Name + " plane " + type, origin, tip.Select((t, i) => t - origin[i]).ToArray());
        }

        public void Delete() => owner.items.Remove(this);
        public void Reorder(object TargetFeature, bool InsertBefore) { }
    }

    public class CoordinateSystems : SeCollection
    {
        internal CoordinateSystems(object document) { Document = document; }
        internal object Document { get; }

        public CoordinateSystem Add(object XOffset, object YOffset, object ZOffset, object XRotation, object YRotation, object ZRotation, object RotateRelativeToParent)
        {
            var system = new CoordinateSystem(this, "Coordinate System " + (items.Count + 1));
            system.Set(null, XOffset, YOffset, ZOffset, XRotation, YRotation, ZRotation);
            items.Add(system);
            return system;
        }

        public CoordinateSystem AddRelativeToCoordinateSystem(object RelativeToCoordSystem, object AnyEdgeToDefineOrigin, object KeyPointFlags,
            object XOffset, object YOffset, object ZOffset, object XRotation, object YRotation, object ZRotation)
        {
            var system = new CoordinateSystem(this, "Coordinate System " + (items.Count + 1));
            system.Set((CoordinateSystem)RelativeToCoordSystem, XOffset, YOffset, ZOffset, XRotation, YRotation, ZRotation);
            items.Add(system);
            return system;
        }
    }

    public class EdgebarFeature : Feature
    {
        public bool RolledTo { get; private set; }
        public void RollToFeature() => RolledTo = true;
    }

    public class EdgebarFeatures : SeCollection { }

    /// <summary>A part (or, with another type, a sheet metal) document.</summary>
    public class PartDocument : SeObject
    {
        public PartDocument(string name)
        {
            Name = name;
            FullName = name;
            CoordinateSystems = new CoordinateSystems(this);
        }
        public int Type => 1;
        public string Name { get; set; }
        public string FullName { get; set; }
        public AttributeSets AttributeSets { get; } = new AttributeSets();
        public CoordinateSystems CoordinateSystems { get; }
        public RefPlanes RefPlanes { get; } = new RefPlanes();
        public EdgebarFeatures DesignEdgebarFeatures { get; } = new EdgebarFeatures();
    }
}
