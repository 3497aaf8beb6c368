// Stand-in for the CAD's document collection: Open reads a document file, Add makes a new one from a template.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace StandIn
{
    public partial class Documents : SolidEdgeFramework.Documents
    {
        private readonly List<Document> m_Documents = new List<Document>();
        internal readonly Application Application;

        internal Documents(Application application) { Application = application; }

        private Document m_Active;

        /// <summary>Setting another document raises the application's window and active-document events.</summary>
        internal Document Active
        {
            get => m_Active;
            set { Document before = m_Active; m_Active = value; if (before != value) Application.ActiveDocumentChanged(before, value); }
        }

        public int Count => m_Documents.Count;

        public object Open(string Filename)
        {
            string full = Path.GetFullPath(Application.LocalPath(Filename));
            Document doc = m_Documents.Find(d => string.Equals(d.FullName, full, StringComparison.OrdinalIgnoreCase));
            if (doc == null)
            {
                doc = Document.Load(full, Application);
                m_Documents.Add(doc);
            }
            Active = doc;
            return doc;
        }

        /// <summary>A new unsaved document of the type the ProgId names, copied from a template in the install folder when one is given.</summary>
        public object Add(string progID, [Optional] object TemplateDoc)
        {
            string template = TemplateDoc as string;
            if (!string.IsNullOrEmpty(template) && !Path.IsPathRooted(template))
                template = Path.Combine(Application.InstallDir, "Template", template);
            Document doc = Document.Create(progID, template, Application);
            m_Documents.Add(doc);
            Active = doc;
            return doc;
        }

        internal void Remove(Document doc)
        {
            m_Documents.Remove(doc);
            if (Active == doc) Active = m_Documents.Count > 0 ? m_Documents[m_Documents.Count - 1] : null;
        }

        internal void CloseAll()
        {
            foreach (Document doc in m_Documents.ToArray()) doc.Close(false);
        }
    }
}
