// Stand-in for the CAD's documents. A document is one small XML file:
//   <document type="igPartDocument">   (type optional: else from the extension .par .psm .asm .dft .pwd)
//     <property set="SummaryInformation" name="Title" id="2">text</property>
//     <variable name="Length" value="0.1" />
//     <link file="other.par" />                        (a draft's model links)
//     <occurrence name="Part1.par:1" file="Part1.par" />
//     ... each part's stand-in adds the elements its jobs read or write
//   </document>
// Relative file names are relative to the document's folder. Open reads it, Save writes it back.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using SolidEdgeConstants;

namespace StandIn
{
    public partial class Document
    {
        public XElement Root { get; private set; }
        public string FullName { get; private set; }
        internal Application Application;

        public string Name => System.IO.Path.GetFileName(FullName);
        public string Path => System.IO.Path.GetDirectoryName(FullName);

        public DocumentTypeConstants Type
        {
            get
            {
                string type = (string)Root.Attribute("type");
                if (type != null) return (DocumentTypeConstants)Enum.Parse(typeof(DocumentTypeConstants), type);
                return TypeOfExtension(FullName);
            }
        }

        internal static DocumentTypeConstants TypeOfExtension(string path)
        {
            switch (System.IO.Path.GetExtension(path).ToLowerInvariant())
            {
                case ".par": return DocumentTypeConstants.igPartDocument;
                case ".psm": return DocumentTypeConstants.igSheetMetalDocument;
                case ".asm": return DocumentTypeConstants.igAssemblyDocument;
                case ".dft": return DocumentTypeConstants.igDraftDocument;
                case ".pwd": return DocumentTypeConstants.igWeldmentDocument;
                default: return DocumentTypeConstants.igUnknownDocument;
            }
        }

        /// <summary>Reads a document file; the class answers to the interfaces of its type.</summary>
        public static Document Load(string fullName, Application application)
        {
            if (!File.Exists(fullName)) throw new FileNotFoundException("The file does not exist.", fullName);
            Document doc = New(XElement.Load(fullName), fullName);
            doc.Application = application;
            return doc;
        }

        internal static Document Create(string progID, string template, Application application)
        {
            XElement root = template != null ? XElement.Load(template) : new XElement("document");
            string kind = progID.Substring(progID.LastIndexOf('.') + 1).Replace("Document", "");
            root.SetAttributeValue("type", "ig" + kind + "Document");
            Document doc = New(root, null);
            doc.Application = application;
            return doc;
        }

        private static Document New(XElement root, string fullName)
        {
            Document doc;
            string type = (string)root.Attribute("type");
            DocumentTypeConstants t = type != null ? (DocumentTypeConstants)Enum.Parse(typeof(DocumentTypeConstants), type) : TypeOfExtension(fullName);
            switch (t)
            {
                case DocumentTypeConstants.igAssemblyDocument: doc = new AssemblyDocument(); break;
                case DocumentTypeConstants.igDraftDocument: doc = new DraftDocument(); break;
                case DocumentTypeConstants.igWeldmentDocument: doc = new WeldmentDocument(); break;
                default: doc = new PartDocument(); break;
            }
            doc.Root = root;
            doc.FullName = fullName ?? "";
            return doc;
        }

        /// <summary>The document's elements of one kind, e.g. Elements("variable").</summary>
        internal IEnumerable<XElement> Elements(string kind) => Root.Elements(kind);

        /// <summary>A file name that the document holds, made absolute against the document's folder.</summary>
        internal string Resolve(string file) =>
            string.IsNullOrEmpty(Path) || System.IO.Path.IsPathRooted(file) ? file : System.IO.Path.GetFullPath(System.IO.Path.Combine(Path, file));

        public void Save()
        {
            if (string.IsNullOrEmpty(FullName)) throw new InvalidOperationException("The document has no file to save to.");
            Root.Save(FullName);
        }

        public void Close(object SaveChanges = null)
        {
            Application?.DocumentClosing(this);
            if (SaveChanges is bool save && save) Save();
            ((Documents)Application?.Documents)?.Remove(this);
        }
    }

    public partial class PartDocument : Document, SolidEdgePart.PartDocument, SolidEdgePart.SheetMetalDocument { }
    public partial class AssemblyDocument : Document, SolidEdgeAssembly.AssemblyDocument { }
    public partial class DraftDocument : Document, SolidEdgeDraft.DraftDocument { }
    public partial class WeldmentDocument : Document, SolidEdgePart.WeldmentDocument { }
}
