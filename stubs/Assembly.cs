// Stand-in for the CAD's assembly occurrences: the <occurrence name="Part1.par:1" file="Part1.par"/> elements
// of an assembly document (file relative to the assembly's folder; a .asm file makes a subassembly).
using System;
using System.Collections;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace StandIn
{
    public partial class AssemblyDocument
    {
        public SolidEdgeAssembly.Occurrences Occurrences => new Occurrences(this);
    }

    [DefaultMember("Item")]
    public partial class Occurrences : SolidEdgeAssembly.Occurrences
    {
        private readonly Document m_Document;
        internal Occurrences(Document document) { m_Document = document; }

        private Occurrence[] All => m_Document.Elements("occurrence").Select(e => (Occurrence)m_Document.Wrap(e)).ToArray();

        public int Count => All.Length;
        public IEnumerator GetEnumerator() => All.GetEnumerator();

        public SolidEdgeAssembly.Occurrence Item(object Index) =>
            Index is string name ? All.FirstOrDefault(o => o.Name == name) ?? throw new ArgumentException("No occurrence " + name) : All[Convert.ToInt32(Index) - 1];
    }

    public partial class Occurrence : Element, SolidEdgeAssembly.Occurrence
    {
        private Document m_OccurrenceDocument;

        public string PartFileName => Document.Resolve((string)Xml.Attribute("file"));
        public bool Subassembly => Document.TypeOfExtension(PartFileName) == SolidEdgeConstants.DocumentTypeConstants.igAssemblyDocument;

        /// <summary>The occurrence's file, read once and kept in memory as the CAD keeps it.</summary>
        public object OccurrenceDocument => m_OccurrenceDocument ?? (m_OccurrenceDocument = Document.Load(PartFileName, Document.Application));
    }
}
