// Stand-in for a document's variables (Document.Variables; Query gives the variables of that name) over its
// <variable name=".." value=".."/> elements, a value in the CAD's units (metres for a length); for
// UnitsOfMeasure.ParseUnit(1 = a length, value), which reads a length in the document's unit, the units attribute of
// <document> ("in" or "mm"; none: metres); and for a part's Models, whose Recompute has nothing to compute here.
using System;
using System.Collections;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace StandIn
{
    public partial class Document
    {
        public SolidEdgeFramework.Variables Variables => new Variables(this);
        public object UnitsOfMeasure => new UnitsOfMeasure(this);
    }

    public partial class PartDocument
    {
        public object Models => new Models(this);
    }

    public class Variables : SolidEdgeFramework.Variables
    {
        private readonly Document m_Document;
        internal Variables(Document document) { m_Document = document; }

        public int Count => m_Document.Elements("variable").Count();

        public object Query(string Criteria) =>
            new VariableList(m_Document.Elements("variable").Where(v => string.Equals((string)v.Attribute("name"), Criteria, StringComparison.OrdinalIgnoreCase)).Select(v => new Variable(v)).ToArray());
    }

    public class VariableList : Items
    {
        internal VariableList(Variable[] items) : base(items) { }
    }

    public class Variable
    {
        private readonly XElement m_Element;
        internal Variable(XElement element) { m_Element = element; }

        public string Name => (string)m_Element.Attribute("name");

        public double Value
        {
            get => (double)m_Element.Attribute("value");
            set => m_Element.SetAttributeValue("value", value);
        }

        public void Delete() => m_Element.Remove();
    }

    public partial class UnitsOfMeasure
    {
        private readonly Document m_Document;
        internal UnitsOfMeasure(Document document) { m_Document = document; }

        /// <summary>A value typed in the document's unit, in the CAD's units: a length (UnitType 1) in metres, others as typed.</summary>
        public object ParseUnit(int UnitType, object ParseInString)
        {
            double value = Convert.ToDouble(ParseInString, CultureInfo.InvariantCulture);
            if (UnitType != 1) return value;
            switch ((string)m_Document.Root.Attribute("units"))
            {
                case "in": return value * 0.0254;
                case "mm": return value / 1000;
                default: return value;
            }
        }
    }

    [DefaultMember("Item")]
    public partial class Models : IEnumerable
    {
        private readonly Model[] m_Items;

        public int Count => m_Items.Length;
        public Model Item(int Index) => m_Items[Index - 1];
        public IEnumerator GetEnumerator() => m_Items.GetEnumerator();
    }

    public partial class Model
    {
        public void Recompute() { }
    }
}
