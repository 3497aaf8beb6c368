// Stand-in for the CAD's Revision Manager server (ProgId "RevisionManager.Application"): Open gives a document
// whose LinkedDocuments are the files its XML file names (Document.cs): an assembly's <occurrence file=".."/> and a
// draft's <link file=".."/>, in file order, each file once, whether or not it exists. A linked document's own links
// are read when asked for; a missing file throws then.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace StandIn
{
    [ComVisible(true), ProgId("RevisionManager.Application")]
    public class RevisionApplication : RevisionManager.Application
    {
        public RevisionManager.Document Open(string Filename)
        {
            string full = System.IO.Path.GetFullPath(StandIn.Application.LocalPath(Filename));
            if (!File.Exists(full)) throw new FileNotFoundException("The file does not exist.", full);
            return new RevisionDocument(full);
        }
    }

    public class RevisionDocument : RevisionManager.Document
    {
        internal RevisionDocument(string fullName) { FullName = fullName; }

        public string FullName { get; }

        public RevisionManager.LinkedDocuments LinkedDocuments
        {
            get
            {
                Document doc = Document.Load(FullName, null);
                var files = doc.Root.Elements().Where(e => e.Name == "occurrence" || e.Name == "link")
                    .Select(e => doc.Resolve((string)e.Attribute("file")))
                    .Distinct(StringComparer.OrdinalIgnoreCase);
                return new RevisionLinkedDocuments(files.Select(f => new RevisionDocument(f)).ToList());
            }
        }
    }

    public class RevisionLinkedDocuments : RevisionManager.LinkedDocuments
    {
        private readonly List<RevisionDocument> m_Links;
        internal RevisionLinkedDocuments(List<RevisionDocument> links) { m_Links = links; }

        public int Count => m_Links.Count;
        public RevisionManager.Document this[int Index] => m_Links[Index - 1];
    }
}
