// Stand-in for the CAD's named document objects (Element: an occurrence, feature, relation ...) and their
// attribute sets. A set is kept inside the object's element and saved with the document:
//   <feature name="Protrusion 1">
//     <attributeset name="UserDefined"><attribute name="StringAttribute" type="8">text</attribute></attributeset>
//   </feature>
// An attribute set also answers to its attributes' names as late-bound properties (set.StringAttribute = ...).
using System;
using System.Dynamic;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace StandIn
{
    public partial class Element
    {
        internal Document Document;
        internal XElement Xml;

        public string Name => (string)Xml.Attribute("name");
        public object AttributeSets => new AttributeSets(Xml);
        public bool IsAttributeSetPresent(string Name) => Xml.Elements("attributeset").Any(e => (string)e.Attribute("name") == Name);
    }

    /// <summary>A feature of a part document: &lt;feature name=".."/&gt;.</summary>
    public partial class Feature : Element { }

    [DefaultMember("Item")]
    public partial class AttributeSets
    {
        private readonly XElement m_Owner;
        internal AttributeSets(XElement owner) { m_Owner = owner; }

        private XElement[] Sets => m_Owner.Elements("attributeset").ToArray();

        public AttributeSet Item(object Index)
        {
            XElement e = Index is string name ? Sets.FirstOrDefault(s => (string)s.Attribute("name") == name) : Sets.ElementAtOrDefault(Convert.ToInt32(Index) - 1);
            return e == null ? throw new ArgumentException("No attribute set " + Index) : new AttributeSet(e);
        }

        public AttributeSet Add(string Name)
        {
            if (Sets.Any(s => (string)s.Attribute("name") == Name)) throw new ArgumentException("The attribute set " + Name + " exists.");
            var e = new XElement("attributeset", new XAttribute("name", Name));
            m_Owner.Add(e);
            return new AttributeSet(e);
        }
    }

    [DefaultMember("Item")]
    public partial class AttributeSet : DynamicObject
    {
        private readonly XElement m_Set;
        internal AttributeSet(XElement set) { m_Set = set; }

        private XElement Find(string name) => m_Set.Elements("attribute").FirstOrDefault(a => string.Equals((string)a.Attribute("name"), name, StringComparison.OrdinalIgnoreCase));

        public Attribute Item(object Index)
        {
            XElement a = Index is string name ? Find(name) : m_Set.Elements("attribute").ElementAtOrDefault(Convert.ToInt32(Index) - 1);
            return a == null ? throw new ArgumentException("No attribute " + Index) : new Attribute(a);
        }

        public Attribute Add(string Name, SolidEdgeFramework.AttributeTypeConstants Type)
        {
            if (Find(Name) != null) throw new ArgumentException("The attribute " + Name + " exists.");
            var a = new XElement("attribute", new XAttribute("name", Name), new XAttribute("type", (int)Type));
            m_Set.Add(a);
            return new Attribute(a);
        }

        public override bool TryGetMember(GetMemberBinder binder, out object result)
        {
            XElement a = Find(binder.Name);
            result = a == null ? null : new Attribute(a).Value;
            return a != null;
        }

        public override bool TrySetMember(SetMemberBinder binder, object value)
        {
            XElement a = Find(binder.Name);
            if (a != null) new Attribute(a).Value = value;
            return a != null;
        }
    }

    public partial class Attribute
    {
        private readonly XElement m_Attribute;
        internal Attribute(XElement attribute) { m_Attribute = attribute; }

        /// <summary>Kept as text (the callers keep strings).</summary>
        public object Value
        {
            get => m_Attribute.Value;
            set => m_Attribute.Value = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
        }
    }
}
