// Stand-in for the CAD's file-property reader (SolidEdgeFileProperties): it reads and writes the
// <property set=".." name=".." id=".." type="..">value</property> elements of a document file (Document.cs).
// type is optional: a System.TypeCode name (e.g. Int32), written when a value that is not a string is set; without it a value reads as text.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace SolidEdgeFileProperties
{
    /// <summary>The property sets of one document file: Open reads the file, Item gives a set by name (null: none).</summary>
    public class PropertySets
    {
        private XElement m_Root;
        private string m_FileName;

        public void Open(string Filename)
        {
            using (var stream = System.IO.File.OpenRead(Filename)) m_Root = XElement.Load(stream);
            m_FileName = Filename;
        }

        internal XElement Root => m_Root ?? throw new InvalidOperationException("No file is open.");

        public Properties Item(string Name) => Root.Elements("property").Any(p => (string)p.Attribute("set") == Name) ? new Properties(this, Name) : null;

        internal void Save() => Root.Save(m_FileName);

        public void Close()
        {
            m_Root = null;
            m_FileName = null;
        }
    }

    public class PropertySetsClass : PropertySets { }

    /// <summary>One property set: its properties by name or by id (null: none); Save writes the file.</summary>
    public class Properties
    {
        private readonly PropertySets m_Sets;
        public string Name { get; }

        internal Properties(PropertySets sets, string name) { m_Sets = sets; Name = name; }

        private Property Find(string attribute, string value) =>
            m_Sets.Root.Elements("property").FirstOrDefault(p => (string)p.Attribute("set") == Name && (string)p.Attribute(attribute) == value) is XElement e ? new Property(e) : null;

        public Property Item(string Name) => Find("name", Name);

        public Property PropertyByID(int PropertyID) => Find("id", PropertyID.ToString(CultureInfo.InvariantCulture));

        public void Save() => m_Sets.Save();
    }

    public class Property
    {
        private readonly XElement m_Element;

        internal Property(XElement element) { m_Element = element; }

        public string Name => (string)m_Element.Attribute("name");

        public object Value
        {
            get => Read(m_Element);
            set => Write(m_Element, value);
        }

        /// <summary>A property element's value, of the type its type attribute names (also for the CAD's document properties).</summary>
        internal static object Read(XElement element)
        {
            string type = (string)element.Attribute("type");
            if (type == null) return element.Value;
            return Convert.ChangeType(element.Value, (TypeCode)Enum.Parse(typeof(TypeCode), type), CultureInfo.InvariantCulture);
        }

        internal static void Write(XElement element, object value)
        {
            element.Value = Convert.ToString(value, CultureInfo.InvariantCulture);
            element.SetAttributeValue("type", value is string ? null : Type.GetTypeCode(value.GetType()).ToString());
        }
    }
}
