// Stand-in for the CAD's selection and highlighting: a document's SelectSet (for the active document it
// starts with what env STANDIN_SELECT names: the names of the selected occurrences, features or relations,
// joined by ',' as occurrence names hold ':'), the application's ActiveSelectSet and DelayCompute, and a
// document's HighlightSets. A document element with a name attribute (<occurrence>, <feature>, <relation> ...)
// is one object for the life of the document (Document.Wrap); its kind decides the class.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace StandIn
{
    public partial class Application
    {
        public SolidEdgeFramework.SelectSet ActiveSelectSet => (ActiveDocument as Document)?.SelectSet;

        /// <summary>Held by the caller around a batch of edits; the stand-in has nothing to recompute.</summary>
        public bool DelayCompute { get; set; }
    }

    public partial class Document
    {
        private SelectSet m_SelectSet;
        private HighlightSets m_HighlightSets;
        private readonly Dictionary<XElement, object> m_Wrapped = new Dictionary<XElement, object>();

        public SolidEdgeFramework.SelectSet SelectSet
        {
            get
            {
                if (m_SelectSet != null) return m_SelectSet;
                m_SelectSet = new SelectSet();
                string selected = Environment.GetEnvironmentVariable("STANDIN_SELECT");
                if (!string.IsNullOrEmpty(selected) && Application?.ActiveDocument == this)
                    foreach (string name in selected.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                        m_SelectSet.Add(Find(name.Trim()) ?? throw new ArgumentException("STANDIN_SELECT names " + name + ", which " + Name + " does not hold."));
                return m_SelectSet;
            }
        }

        public SolidEdgeFramework.HighlightSets HighlightSets => m_HighlightSets ?? (m_HighlightSets = new HighlightSets());

        /// <summary>The document's element of any kind with this name, as its object; null when there is none.</summary>
        internal object Find(string name)
        {
            XElement e = Root.Elements().FirstOrDefault(x => (string)x.Attribute("name") == name);
            return e == null ? null : Wrap(e);
        }

        /// <summary>The one object standing for a document element.</summary>
        internal object Wrap(XElement e)
        {
            if (!m_Wrapped.TryGetValue(e, out object o))
            {
                switch (e.Name.LocalName)
                {
                    case "occurrence": o = new Occurrence(); break;
                    case "relation": o = Relation3d.New(e); break;
                    case "feature": o = new Feature(); break;
                    case "face": o = new Face(); break;
                    case "edge": o = new Edge(); break;
                    case "coordinatesystem": o = new CoordinateSystem(); break;
                    default: o = new Element(); break;
                }
                ((Element)o).Document = this;
                ((Element)o).Xml = e;
                m_Wrapped[e] = o;
            }
            return o;
        }
    }

    [DefaultMember("Item")]
    public partial class SelectSet : SolidEdgeFramework.SelectSet
    {
        private readonly List<object> m_Items = new List<object>();

        public int Count => m_Items.Count;
        public object Item(object Index) => m_Items[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => m_Items.ToArray().GetEnumerator();
        public void Add(object Dispatch) { if (!m_Items.Contains(Dispatch)) m_Items.Add(Dispatch); }
        public void RemoveAll() => m_Items.Clear();

        // Nothing is drawn here: the display calls have no effect on the set.
        public void SuspendDisplay() { }
        public void ResumeDisplay() { }
        public void RefreshDisplay() { }
    }

    [DefaultMember("Item")]
    public partial class HighlightSets : SolidEdgeFramework.HighlightSets
    {
        private readonly List<HighlightSet> m_Sets = new List<HighlightSet>();

        public int Count => m_Sets.Count;
        public SolidEdgeFramework.HighlightSet Item(object Index) => m_Sets[Convert.ToInt32(Index) - 1];

        public SolidEdgeFramework.HighlightSet Add()
        {
            var set = new HighlightSet();
            m_Sets.Add(set);
            return set;
        }
    }

    public partial class HighlightSet : SolidEdgeFramework.HighlightSet
    {
        private readonly List<object> m_Items = new List<object>();

        public int Color { get; set; }
        public void AddItem(object Dispatch) => m_Items.Add(Dispatch);
        public void RemoveAll() => m_Items.Clear();

        /// <summary>What the last Draw showed highlighted.</summary>
        public object[] Drawn { get; private set; } = new object[0];
        public void Draw() => Drawn = m_Items.ToArray();
    }
}
