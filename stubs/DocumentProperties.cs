// Stand-in for a document's properties (Document.Properties: PropertySets, Properties, Property) over its
// <property set=".." name=".." id=".." type="..">value</property> elements (type as in FileProperties.cs).
// A set value is held until Save on its set (or on the sets) writes it into the document; Document.Save writes the file.
// Text is kept up to its first NUL character, as the CAD's property storage keeps it.
using System;
using System.Collections.Generic;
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
    public class PropertySets
    {
        internal readonly Document Document;
        private readonly Dictionary<string, Properties> m_Sets = new Dictionary<string, Properties>();

        internal PropertySets(Document document) { Document = document; }

        private string[] Names => Document.Elements("property").Select(p => (string)p.Attribute("set")).Distinct().ToArray();

        public Properties Item(object vIndex)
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
    public class Properties
    {
        private readonly PropertySets m_Sets;
        private readonly Dictionary<XElement, Property> m_Items = new Dictionary<XElement, Property>();

        internal Properties(PropertySets sets, string name) { m_Sets = sets; Name = name; }

        public string Name { get; }
        private XElement[] Elements => m_Sets.Document.Elements("property").Where(p => (string)p.Attribute("set") == Name).ToArray();

        private Property Wrap(XElement e)
        {
            if (!m_Items.TryGetValue(e, out Property p)) m_Items[e] = p = new Property(e);
            return p;
        }

        private Property Find(string name) =>
            Wrap(Elements.FirstOrDefault(p => (string)p.Attribute("name") == name) ?? throw new ArgumentException("The property set " + Name + " has no property " + name + "."));

        public Property Item(object vIndex) => vIndex is string name ? Find(name) : Wrap(Elements[Convert.ToInt32(vIndex) - 1]);

        public void Save()
        {
            foreach (Property p in m_Items.Values) p.Commit();
        }
    }

    public class Property
    {
        private readonly XElement m_Element;
        private object m_Pending;
        private bool m_Changed;

        internal Property(XElement element) { m_Element = element; }

        public object Value
        {
            get => m_Changed ? m_Pending : SolidEdgeFileProperties.Property.Read(m_Element);
            set
            {
                m_Pending = value is string text && text.IndexOf('\0') >= 0 ? text.Substring(0, text.IndexOf('\0')) : value;
                m_Changed = true;
            }
        }

        internal void Commit()
        {
            if (!m_Changed) return;
            SolidEdgeFileProperties.Property.Write(m_Element, m_Pending);
            m_Changed = false;
        }
    }
}
