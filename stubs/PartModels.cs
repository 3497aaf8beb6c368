// Stand-in for a part's model as the sensors (005) and the flat-pattern dump (006) read it (format of Document.cs):
//   <feature name="Hole 1" type="Hole" status="igFeatureOK"/>  type: Hole, Louver, Bead, Bend, Dimple, Pattern
//       (occurrences="6" inputs="1"), UserDefinedPattern (inputs="2"), CopiedPart (file="..").
//   <document density="7850" accuracy="0.99">: GetGlobalParameter 1 and 2; units="mm|in" (none: m) and
//       massunits="g|lbm" (none: kg): the units FormatUnit writes in.
//   <body volume="m3" area="m2" range="xmin ymin zmin xmax ymax zmax"/>: mass = density * volume; an occurrence's
//       box is its part's range moved by its matrix (translation in numbers 13-15), MinimumDistance is between boxes.
//   <refplane name=".."/>: the template's reference planes. AddCopiedPart copies another part's faces, edges and body.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using SolidEdgeConstants;

namespace StandIn
{
    public partial class PartDocument
    {
        public SolidEdgePart.RefPlanes RefPlanes => new RefPlanes(this);

        public void GetGlobalParameter(int Parameter, ref object Value)
        {
            string name = Parameter == 1 ? "density" : Parameter == 2 ? "accuracy" : throw new ArgumentException("No global parameter " + Parameter);
            Value = double.Parse((string)Root.Attribute(name) ?? "0", CultureInfo.InvariantCulture);
        }
    }

    [DefaultMember("Item")]
    public class RefPlanes : SolidEdgePart.RefPlanes
    {
        private readonly Document m_Document;
        internal RefPlanes(Document document) { m_Document = document; }
        private object[] All => m_Document.Elements("refplane").Select(m_Document.Wrap).ToArray();
        public int Count => All.Length;
        public object Item(object Index) => All[Convert.ToInt32(Index) - 1];
        public System.Collections.IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    public partial class Models
    {
        /// <summary>Copies the file's faces, edges and body into the model as a copied part, which fails when the file holds no faces.</summary>
        public SolidEdgePart.Model AddCopiedPart(string FileName, int Option1, int Option2, int Option3, object RefPlane, bool Flag)
        {
            Document doc = m_Document;
            XElement source = File.Exists(FileName) ? XElement.Load(FileName) : null;
            bool ok = source != null && source.Elements("face").Any();
            doc.Root.Add(new XElement("feature", new XAttribute("name", "Copied Part " + (doc.Elements("feature").Count(f => (string)f.Attribute("type") == "CopiedPart") + 1)),
                new XAttribute("type", "CopiedPart"), new XAttribute("status", ok ? "igFeatureOK" : "igFeatureFailed"), new XAttribute("file", FileName)));
            if (ok) doc.Root.Add(source.Elements().Where(e => e.Name == "face" || e.Name == "edge" || e.Name == "body").Select(e => new XElement(e)));
            return new Model { Document = doc };
        }
    }

    public partial class Model : SolidEdgePart.Model
    {
        private Items Of(string type) => new Items(Document.Elements("feature").Where(f => (string)f.Attribute("type") == type).Select(Document.Wrap));

        public Items Holes => Of("Hole");
        public Items Louvers => Of("Louver");
        public Items Beads => Of("Bead");
        public Items Bends => Of("Bend");
        public Items Dimples => Of("Dimple");
        public Items Patterns => Of("Pattern");
        public Items UserDefinedPatterns => Of("UserDefinedPattern");
        public object CopiedParts => Of("CopiedPart");
        public object Body => new Body(Document);

        /// <summary>Volume and area as the body holds them, the mass from them; the rest is left as passed.</summary>
        public void ComputePhysicalProperties(double Density, double Accuracy, ref double Volume, ref double Area, ref double Mass,
            ref double[] CenterOfGravity, ref double[] CenterOfVolume, ref double[] GlobalMomentsOfInteria, ref double[] PrincipalMomentsOfInteria,
            ref double[] PrincipalAxes, ref double[] RadiiOfGyration, ref double RelativeAccuracyAchieved, ref int Status)
        {
            XElement body = Document.Elements("body").FirstOrDefault() ?? throw new InvalidOperationException("The part has no body.");
            Volume = (double)body.Attribute("volume");
            Area = (double?)body.Attribute("area") ?? 0;
            Mass = Density * Volume;
            RelativeAccuracyAchieved = Accuracy;
            Status = 0;
        }
    }

    public partial class Feature
    {
        public FeatureStatusConstants Status()
        {
            string text = null;
            return Status(ref text);
        }

        public int NumberInputFeatures => (int)Xml.Attribute("inputs");
        public int NumberOfInputFeatures => (int)Xml.Attribute("inputs");
        public int NumberOfOccurrences => (int)Xml.Attribute("occurrences");
    }

    public partial class UnitsOfMeasure
    {
        /// <summary>A distance (metres) or mass (kilograms) in the document's unit, as the CAD shows it: "12.500 mm".</summary>
        public string FormatUnit(int UnitType, double Value)
        {
            string unit = UnitType == (int)UnitTypeConstants.igUnitMass ? (string)m_Document.Root.Attribute("massunits") ?? "kg" : (string)m_Document.Root.Attribute("units") ?? "m";
            double factor = unit == "mm" ? 1000 : unit == "in" ? 1 / 0.0254 : unit == "g" ? 1000 : unit == "lbm" ? 1 / 0.45359237 : 1;
            return (Value * factor).ToString("0.000", CultureInfo.CurrentCulture) + " " + unit;
        }
    }

    public partial class AssemblyDocument
    {
        /// <summary>The distance between the boxes of two occurrences and the nearest points of each.</summary>
        public void MinimumDistance(object Element1, object Element2, ref double MinDistance, ref double[] Point1, ref double[] Point2)
        {
            double[] a = Box((Occurrence)Element1), b = Box((Occurrence)Element2);
            double[] p = new double[3], q = new double[3];
            for (int k = 0; k < 3; k++)
            {
                double lo = Math.Max(a[k], b[k]), hi = Math.Min(a[k + 3], b[k + 3]);
                if (lo <= hi) p[k] = q[k] = (lo + hi) / 2;
                else if (a[k + 3] < b[k]) { p[k] = a[k + 3]; q[k] = b[k]; }
                else { p[k] = a[k]; q[k] = b[k + 3]; }
            }
            MinDistance = Math.Sqrt(Enumerable.Range(0, 3).Sum(k => (p[k] - q[k]) * (p[k] - q[k])));
            Curve.Put(ref Point1, p);
            Curve.Put(ref Point2, q);
        }

        private static double[] Box(Occurrence occurrence)
        {
            double[] r = Curve.Point(((Document)occurrence.OccurrenceDocument).Elements("body").First(), "range");
            double[] m = new double[16];
            occurrence.GetMatrix(ref m);
            double[] box = { double.MaxValue, double.MaxValue, double.MaxValue, double.MinValue, double.MinValue, double.MinValue };
            for (int c = 0; c < 8; c++)
                for (int j = 0; j < 3; j++)
                {
                    double v = m[12 + j];
                    for (int i = 0; i < 3; i++) v += r[(c >> i & 1) * 3 + i] * m[i * 4 + j];
                    box[j] = Math.Min(box[j], v);
                    box[j + 3] = Math.Max(box[j + 3], v);
                }
            return box;
        }
    }
}
