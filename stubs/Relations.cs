// Stand-in for the CAD's 3D assembly relations: the <relation> elements of an assembly document.
//   <relation name="Mate 1" type="igPlanarRelation3d" status="Solved" occurrence1="Base.par:1" occurrence2="Plate.par:1"
//             normalsaligned="false" suppressed="true" element1="Sub.asm:1/Pin.par:1" />
// type: an ObjectType name; status: Solved, Unsolved, Unsatisfied, MissingGeometry, BetweenSetMembers, BetweenFixed
// or Unknown (a suppressed relation answers Suppressed); a ground names occurrence="..", a rigid set holds
// <member occurrence=".."/> children; tangent: halfspacepositive, center-plane: flipped. element1/element2 are the
// occurrence paths ('/') down to the related geometry, by default occurrence1/occurrence2.
using System;
using System.Collections;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using SolidEdgeConstants;
using SolidEdgeFramework;
using ObjectType = SolidEdgeFramework.ObjectType;

namespace StandIn
{
    public partial class AssemblyDocument
    {
        public SolidEdgeAssembly.Relations3d Relations3d => new Relations3d(this);
    }

    [DefaultMember("Item")]
    public partial class Relations3d : SolidEdgeAssembly.Relations3d
    {
        private readonly Document m_Document;
        internal Relations3d(Document document) { m_Document = document; }

        private object[] All => m_Document.Elements("relation").Select(m_Document.Wrap).ToArray();

        public int Count => All.Length;
        public object Item(object Index) => All[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    public partial class Relation3d : Element
    {
        internal static Relation3d New(XElement e)
        {
            switch ((string)e.Attribute("type"))
            {
                case "igPlanarRelation3d": return new PlanarRelation3d();
                case "igTangentRelation3d": return new TangentRelation3d();
                case "igCenterPlaneRelation3d": return new CenterPlaneRelation3d();
                case "igRigidSetRelation3d": return new RigidSetRelation3d();
                case "igCamFollowerRelation3d": return new CamFollowerRelation3d();
                case "igPathRelation3d": return new PathRelation3d();
                default: return new Relation3d();
            }
        }

        public ObjectType Type => (ObjectType)Enum.Parse(typeof(ObjectType), (string)Xml.Attribute("type"));

        public bool Suppress
        {
            get => (bool?)Xml.Attribute("suppressed") ?? false;
            set => Xml.SetAttributeValue("suppressed", value ? "true" : null);
        }

        public Relation3dDetailedStatusConstants DetailedStatus
        {
            get
            {
                string status = Suppress ? "Suppressed" : (string)Xml.Attribute("status") ?? "Unknown";
                if (Enum.TryParse("igRelation3dStatus" + status, out Relation3dStatusConstants solved))
                    return (Relation3dDetailedStatusConstants)solved;
                return (Relation3dDetailedStatusConstants)Enum.Parse(typeof(Relation3dDetailedStatusConstants), "igRelation3dDetailedStatus" + status);
            }
        }

        /// <summary>The occurrence an attribute names, null when it names none.</summary>
        protected Occurrence Occ(string attribute, Document document = null, string name = null)
        {
            name = name ?? (string)Xml.Attribute(attribute);
            document = document ?? Document;
            XElement e = document.Elements("occurrence").FirstOrDefault(o => (string)o.Attribute("name") == name);
            return e == null ? null : (Occurrence)document.Wrap(e);
        }

        public object Occurrence => Occ("occurrence");
        public object Occurrence1 => Occ("occurrence1");
        public object Occurrence2 => Occ("occurrence2");

        public object GetElement1(ref bool IsTopologyReference) => GetElement("1", ref IsTopologyReference);
        public object GetElement2(ref bool IsTopologyReference) => GetElement("2", ref IsTopologyReference);

        /// <summary>A reference to the related geometry through its occurrence path, each step found in the document of the one before.</summary>
        private object GetElement(string n, ref bool IsTopologyReference)
        {
            string path = (string)Xml.Attribute("element" + n) ?? (string)Xml.Attribute("occurrence" + n);
            if (path == null) return null;
            string[] names = path.Split('/');
            Occurrence[] steps = new Occurrence[names.Length];
            for (int i = 0; i < names.Length; i++)
                steps[i] = Occ(null, i == 0 ? Document : (Document)steps[i - 1].OccurrenceDocument, names[i])
                    ?? throw new InvalidOperationException("The relation's element " + path + " is missing.");
            IsTopologyReference = true;
            return new Reference(steps);
        }

        public void Delete() => Xml.Remove();
    }

    public partial class PlanarRelation3d : Relation3d
    {
        public bool NormalsAligned
        {
            get => (bool?)Xml.Attribute("normalsaligned") ?? false;
            set => Xml.SetAttributeValue("normalsaligned", value);
        }
    }

    public partial class TangentRelation3d : Relation3d
    {
        public bool HalfSpacePositive
        {
            get => (bool?)Xml.Attribute("halfspacepositive") ?? false;
            set => Xml.SetAttributeValue("halfspacepositive", value);
        }
    }

    public partial class CenterPlaneRelation3d : Relation3d
    {
        public void Flip() => Xml.SetAttributeValue("flipped", !((bool?)Xml.Attribute("flipped") ?? false));
    }

    public partial class RigidSetRelation3d : Relation3d, SolidEdgeAssembly.RigidSetRelation3d
    {
        public object Occurrences => Xml.Elements("member").Select(m => Occ("occurrence", null, (string)m.Attribute("occurrence"))).ToArray();
    }

    public partial class CamFollowerRelation3d : Relation3d, SolidEdgeAssembly.CamFollowerRelation3d { }
    public partial class PathRelation3d : Relation3d, SolidEdgeAssembly.PathRelation3d { }

    /// <summary>A topology reference in an assembly: the top occurrence and the occurrences below it on the way to the geometry.</summary>
    public partial class Reference : SolidEdgeFramework.Reference
    {
        private readonly Occurrence[] m_Path;
        internal Reference(Occurrence[] path) { m_Path = path; }

        public ObjectType Type => ObjectType.igReference;

        public void GetOccurrencesInPath(out object TopOccurrence, out int NumSubOccurrencesInPath, out int NumBoundSubOccurrencesInPath, ref Array BoundSubOccurrencesInPath)
        {
            TopOccurrence = m_Path[0];
            NumSubOccurrencesInPath = NumBoundSubOccurrencesInPath = m_Path.Length - 1;
            BoundSubOccurrencesInPath = m_Path.Skip(1).ToArray();
        }

        /// <summary>
        /// Each member below throws NotSupportedException in this stub, where the CAD's Reference
        /// answers them, for example with its application, referenced object, parent and style.
        /// </summary>
        object SolidEdgeFramework.Reference.Application => throw new NotSupportedException();
        object SolidEdgeFramework.Reference.Object => throw new NotSupportedException();
        object SolidEdgeFramework.Reference.Parent => throw new NotSupportedException();
        void SolidEdgeFramework.Reference.GetMatrix(ref Array Matrix) => throw new NotSupportedException();
        object SolidEdgeFramework.Reference.AttributeSets => throw new NotSupportedException();
        bool SolidEdgeFramework.Reference.this[string Name] => throw new NotSupportedException();
        object SolidEdgeFramework.Reference.ImmediateParent => throw new NotSupportedException();
        string SolidEdgeFramework.Reference.Style { get => throw new NotSupportedException(); set => throw new NotSupportedException(); }
    }
}
