// Stand-in for a document's properties (Document.Properties: PropertySets, Properties, Property) over its
// <property set=".." name=".." id=".." type="..">value</property> elements (type as in FileProperties.cs).
// A set value is held until Save on its set (or on the sets) writes it into the document; Document.Save writes the file.
// Text is kept up to its first NUL character, as the CAD's property storage keeps it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace StandIn
{
    public partial class Document
    {
        private PropertySets m_PropertySets;
        public object Properties => m_PropertySets ?? (m_PropertySets = new PropertySets(this));
    }

    [DefaultMember("Item")]
    public class PropertySets : SolidEdgeFramework.PropertySets
    {
        internal readonly Document Document;
        private readonly Dictionary<string, Properties> m_Sets = new Dictionary<string, Properties>();

        internal PropertySets(Document document) { Document = document; }

        private string[] Names => Document.Elements("property").Select(p => (string)p.Attribute("set")).Distinct().ToArray();

        public int Count => Names.Length;
        public SolidEdgeFramework.Application Application => Document.Application;
        public object Parent => Document;
        public IEnumerator GetEnumerator() => Names.Select(n => Item(n)).ToArray().GetEnumerator();

        public SolidEdgeFramework.Properties Item(object vIndex)
        {
            string name = vIndex is string s ? s : Names[Convert.ToInt32(vIndex) - 1];
            if (!Names.Contains(name)) throw new ArgumentException(Document.Name + " holds no property set " + name + ".");
            if (!m_Sets.TryGetValue(name, out Properties set)) m_Sets[name] = set = new Properties(this, name);
            return set;
        }

        public void Save()
        {
            foreach (Properties set in m_Sets.Values) set.Save();
        }
    }

    [DefaultMember("Item")]
    public class Properties : SolidEdgeFramework.Properties
    {
        private readonly PropertySets m_Sets;
        private readonly Dictionary<XElement, Property> m_Items = new Dictionary<XElement, Property>();

        internal Properties(PropertySets sets, string name) { m_Sets = sets; Name = name; }

        public string Name { get; }
        private XElement[] Elements => m_Sets.Document.Elements("property").Where(p => (string)p.Attribute("set") == Name).ToArray();

        public int Count => Elements.Length;
        public object Parent => m_Sets;
        public SolidEdgeFramework.Application Application => m_Sets.Application;
        public IEnumerator GetEnumerator() => Elements.Select(Wrap).ToArray().GetEnumerator();

        private Property Wrap(XElement e)
        {
            if (!m_Items.TryGetValue(e, out Property p)) m_Items[e] = p = new Property(e);
            return p;
        }

        private Property Find(string attribute, object value)
        {
            string text = Convert.ToString(value, CultureInfo.InvariantCulture);
            return Wrap(Elements.FirstOrDefault(p => (string)p.Attribute(attribute) == text)
                ?? throw new ArgumentException("The property set " + Name + " has no property of " + attribute + " " + text + "."));
        }

        public SolidEdgeFramework.Property Item(object vIndex) => vIndex is string name ? Find("name", name) : Wrap(Elements[Convert.ToInt32(vIndex) - 1]);
        public SolidEdgeFramework.Property PropertyByID(object vIndex) => Find("id", vIndex);

        public SolidEdgeFramework.Property Add(object Name, object Value)
        {
            var e = new XElement("property", new XAttribute("set", this.Name), new XAttribute("name", Name));
            m_Sets.Document.Root.Add(e);
            Property p = Wrap(e);
            p.Value = Value;
            return p;
        }

        public void Save()
        {
            foreach (Property p in m_Items.Values) p.Commit();
        }
    }

    public class Property : SolidEdgeFramework.Property
    {
        private readonly XElement m_Element;
        private object m_Pending;
        private bool m_Changed;

        internal Property(XElement element) { m_Element = element; }

        public string Name => (string)m_Element.Attribute("name");

        public object Value
        {
            get
            {
                if (m_Changed) return m_Pending;
                string type = (string)m_Element.Attribute("type");
                if (type == null) return m_Element.Value;
                return Convert.ChangeType(m_Element.Value, (TypeCode)Enum.Parse(typeof(TypeCode), type), CultureInfo.InvariantCulture);
            }
            set
            {
                m_Pending = value is string text && text.IndexOf('\0') >= 0 ? text.Substring(0, text.IndexOf('\0')) : value;
                m_Changed = true;
            }
        }

        internal void Commit()
        {
            if (!m_Changed) return;
            m_Element.Value = Convert.ToString(m_Pending, CultureInfo.InvariantCulture);
            m_Element.SetAttributeValue("type", m_Pending is string ? null : Type.GetTypeCode(m_Pending.GetType()).ToString());
            m_Changed = false;
        }

        object SolidEdgeFramework.Property.get_Value() => Value;
        void SolidEdgeFramework.Property.set_Value(ref object p0) => Value = p0;
        object SolidEdgeFramework.Property.Type => Value?.GetType().Name;
        public void Delete() => m_Element.Remove();
    }
}
