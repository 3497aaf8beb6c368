// Stand-in for the CAD's body topology and curve geometry: no modelling kernel, the faces and edges a part
// document lists (lengths in metres, points and vectors as "x y z"):
//   <face id="1" type="plane" normal="0 0 1" edges="1 2 5"/>  type: plane or another surface name; normal: the face's
//       normal, which GetNormal gives at every parameter (for a curved face: its normal at the middle of its range).
//   <edge id="1" type="line" start=".." end=".."/>
//   <edge id="5" type="circle" center=".." axis=".." radius="r" start=".." end=".."/>  an arc counter-clockwise about
//       axis from start to end; without end it closes at start; without start it is a whole circle.
//   <edge id="6" type="ellipse" center=".." axis=".." major="vector" ratio="minor/major" start=".." end=".."/>  likewise
//   <edge id="7" type="bspline" points="x y z x y z .."/>  the curve through the points, stroked as them.
// An edge's faces are the faces listing it; edges meeting at one point share that vertex.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using SolidEdgeConstants;

namespace StandIn
{
    public partial class Document
    {
        private readonly Dictionary<string, object> m_Vertices = new Dictionary<string, object>();

        /// <summary>The one vertex object at a point.</summary>
        internal object Vertex(double[] p)
        {
            string key = string.Join(" ", p.Take(3).Select(d => (Math.Round(d, 9) + 0.0).ToString(CultureInfo.InvariantCulture)));
            if (!m_Vertices.TryGetValue(key, out object v)) m_Vertices[key] = v = new Vertex();
            return v;
        }
    }

    public class Vertex { }

    /// <summary>A part's body: its faces and edges, all or those of plane faces.</summary>
    public class Body
    {
        private readonly Document m_Document;
        internal Body(Document document) { m_Document = document; }

        private IEnumerable<Face> Of(FeatureTopologyQueryTypeConstants type) =>
            m_Document.Elements("face").Select(e => (Face)m_Document.Wrap(e)).Where(f => type == FeatureTopologyQueryTypeConstants.igQueryAll || f.Type == "plane");

        public SolidEdgeGeometry.Faces Faces(FeatureTopologyQueryTypeConstants FaceType) => new Faces(Of(FaceType).ToArray());
        public SolidEdgeGeometry.Edges Edges(FeatureTopologyQueryTypeConstants EdgeType) =>
            new Edges(Of(EdgeType).SelectMany(f => ((Edges)f.Edges).All).Distinct().ToArray());
    }

    [DefaultMember("Item")]
    public class Faces : SolidEdgeGeometry.Faces
    {
        private readonly Face[] m_Items;
        internal Faces(Face[] items) { m_Items = items; }
        public int Count => m_Items.Length;
        public SolidEdgeGeometry.Face Item(int Index) => m_Items[Index - 1];
        public IEnumerator GetEnumerator() => m_Items.GetEnumerator();
    }

    [DefaultMember("Item")]
    public class Edges : SolidEdgeGeometry.Edges
    {
        internal readonly Edge[] All;
        internal Edges(Edge[] items) { All = items; }
        public int Count => All.Length;
        public SolidEdgeGeometry.Edge Item(int Index) => All[Index - 1];
        public IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    public class Face : Element, SolidEdgeGeometry.Face
    {
        internal string Type => (string)Xml.Attribute("type");
        internal string Id => (string)Xml.Attribute("id");

        public SolidEdgeGeometry.Edges Edges => new Edges(((string)Xml.Attribute("edges") ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)
            .Select(id => (Edge)Document.Wrap(Document.Elements("edge").First(e => (string)e.Attribute("id") == id))).ToArray());

        /// <summary>A unit square of parameters.</summary>
        public void GetParamRange(ref double[] MinParam, ref double[] MaxParam)
        {
            Curve.Put(ref MinParam, 0, 0);
            Curve.Put(ref MaxParam, 1, 1);
        }

        public void GetNormal(int NumParams, ref double[] Params, ref double[] Normals)
        {
            double[] n = Curve.Point(Xml, "normal");
            Curve.Put(ref Normals, Enumerable.Repeat(n, NumParams).SelectMany(v => v).ToArray());
        }
    }

    public class Edge : Element, SolidEdgeGeometry.Edge
    {
        public int ID => (int)Xml.Attribute("id");
        public object Geometry => Curve.Of(Xml);
        public object StartVertex => Document.Vertex(Curve.Of(Xml).At(Curve.Of(Xml).Start));
        public object EndVertex => Document.Vertex(Curve.Of(Xml).At(Curve.Of(Xml).End));
        public bool IsClosed => StartVertex == EndVertex;

        public void GetFaces(ref int NumFaces, ref object[] Faces)
        {
            string id = (string)Xml.Attribute("id");
            Faces = Document.Elements("face").Where(f => ((string)f.Attribute("edges") ?? "").Split(' ').Contains(id)).Select(Document.Wrap).ToArray();
            NumFaces = Faces.Length;
        }

        public void GetEndPoints(ref double[] StartPoint, ref double[] EndPoint)
        {
            Curve c = Curve.Of(Xml);
            Curve.Put(ref StartPoint, c.At(c.Start));
            Curve.Put(ref EndPoint, c.At(c.End));
        }

        public void GetParamExtents(ref double MinParam, ref double MaxParam)
        {
            Curve c = Curve.Of(Xml);
            MinParam = c.Start;
            MaxParam = c.End;
        }

        public void GetPointAtParam(int NumParams, ref double[] Params, ref double[] Points)
        {
            Curve c = Curve.Of(Xml);
            Curve.Put(ref Points, Params.Take(NumParams).SelectMany(c.At).ToArray());
        }

        /// <summary>Points along the edge no farther than Tolerance from it (a B-spline: its own points).</summary>
        public void GetStrokeData(double Tolerance, ref int StrokeCount, ref double[] Points, ref double[] Params)
        {
            Curve c = Curve.Of(Xml);
            double[] t = c.Stroke(Tolerance);
            StrokeCount = t.Length;
            Curve.Put(ref Params, t);
            Curve.Put(ref Points, t.SelectMany(c.At).ToArray());
        }
    }

    /// <summary>An edge's curve: a point for each parameter between Start and End (an angle for circles and ellipses).</summary>
    public class Curve
    {
        private XElement m_Xml;
        private double[] m_Center, m_U, m_V, m_Points;
        public double Start { get; private set; }
        public double End { get; private set; }
        public GNTTypePropertyConstants Type { get; private set; }

        internal static double[] Point(XElement e, string name) =>
            ((string)e.Attribute(name))?.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToArray();

        /// <summary>Writes the values into the caller's array when it is long enough, else into a new one.</summary>
        internal static void Put(ref double[] target, params double[] values)
        {
            if (target == null || target.Length < values.Length) target = new double[values.Length];
            Array.Copy(values, target, values.Length);
        }

        private static double[] Sub(double[] a, double[] b) => new[] { a[0] - b[0], a[1] - b[1], a[2] - b[2] };
        private static double Dot(double[] a, double[] b) => a[0] * b[0] + a[1] * b[1] + a[2] * b[2];
        private static double[] Cross(double[] a, double[] b) => new[] { a[1] * b[2] - a[2] * b[1], a[2] * b[0] - a[0] * b[2], a[0] * b[1] - a[1] * b[0] };
        private static double[] Scale(double[] a, double s) => new[] { a[0] * s, a[1] * s, a[2] * s };
        private static double[] Unit(double[] a) => Scale(a, 1 / Math.Sqrt(Dot(a, a)));

        internal static Curve Of(XElement e)
        {
            var c = new Curve { m_Xml = e };
            double[] start = Point(e, "start"), end = Point(e, "end");
            switch ((string)e.Attribute("type"))
            {
                case "line":
                    c.Type = GNTTypePropertyConstants.GNTTypeLine;
                    c.m_Center = start;
                    c.m_U = Unit(Sub(end, start));
                    c.End = Math.Sqrt(Dot(Sub(end, start), Sub(end, start)));
                    break;
                case "circle":
                case "ellipse":
                    bool circle = (string)e.Attribute("type") == "circle";
                    c.Type = circle ? GNTTypePropertyConstants.GNTTypeCircle : GNTTypePropertyConstants.GNTTypeEllipse;
                    c.m_Center = Point(e, "center");
                    double[] axis = Unit(Point(e, "axis"));
                    double[] major = circle ? Scale(Unit(start != null ? Sub(start, c.m_Center) : Cross(axis, Math.Abs(axis[0]) < 0.9 ? new double[] { 1, 0, 0 } : new double[] { 0, 1, 0 })), (double)e.Attribute("radius")) : Point(e, "major");
                    c.m_U = major;
                    c.m_V = Scale(Cross(axis, major), circle ? 1 : (double)e.Attribute("ratio"));
                    c.Start = start == null || circle ? 0 : c.Angle(start);
                    c.End = end == null ? c.Start + 2 * Math.PI : c.Angle(end);
                    if (c.End <= c.Start) c.End += 2 * Math.PI;
                    break;
                default:
                    c.Type = GNTTypePropertyConstants.GNTTypeBsplineCurve;
                    c.m_Points = Point(e, "points");
                    c.End = c.m_Points.Length / 3 - 1;
                    break;
            }
            return c;
        }

        private double Angle(double[] p)
        {
            double[] d = Sub(p, m_Center);
            return Math.Atan2(Dot(d, m_V) / Dot(m_V, m_V), Dot(d, m_U) / Dot(m_U, m_U));
        }

        internal double[] At(double t)
        {
            switch (Type)
            {
                case GNTTypePropertyConstants.GNTTypeLine:
                    return new[] { m_Center[0] + t * m_U[0], m_Center[1] + t * m_U[1], m_Center[2] + t * m_U[2] };
                case GNTTypePropertyConstants.GNTTypeBsplineCurve:
                    int i = Math.Min((int)Math.Floor(t), (int)End - 1);
                    double f = t - i;
                    return Enumerable.Range(0, 3).Select(k => m_Points[3 * i + k] * (1 - f) + m_Points[3 * i + 3 + k] * f).ToArray();
                default:
                    return Enumerable.Range(0, 3).Select(k => m_Center[k] + Math.Cos(t) * m_U[k] + Math.Sin(t) * m_V[k]).ToArray();
            }
        }

        internal double[] Stroke(double tolerance)
        {
            int n = (int)End;
            if (Type == GNTTypePropertyConstants.GNTTypeLine) n = 1;
            else if (Type != GNTTypePropertyConstants.GNTTypeBsplineCurve)
            {
                double a = Math.Sqrt(Math.Max(Dot(m_U, m_U), Dot(m_V, m_V)));
                double step = tolerance < a ? 2 * Math.Acos(1 - tolerance / a) : Math.PI / 2;
                n = (int)Math.Ceiling((End - Start) / step);
            }
            return Enumerable.Range(0, n + 1).Select(k => Start + (End - Start) * k / n).ToArray();
        }

        public void GetCircleData(ref double[] CenterPoint, ref double[] AxisVector, ref double Radius)
        {
            Put(ref CenterPoint, m_Center);
            Put(ref AxisVector, Unit(Point(m_Xml, "axis")));
            Radius = Math.Sqrt(Dot(m_U, m_U));
        }

        public void GetAxisVector(ref double[] AxisVector) => Put(ref AxisVector, Unit(Point(m_Xml, "axis")));
    }
}
