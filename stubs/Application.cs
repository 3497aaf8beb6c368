// Stand-in for the running CAD application (ProgId "SolidEdge.Application"): it keeps its open
// documents, which are the small XML files described in Document.cs.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace StandIn
{
    [ComVisible(true), ProgId("SolidEdge.Application")]
    public partial class Application : SolidEdgeFramework.Application
    {
        /// <summary>The application that registered itself as running, as the running object table would hold it.</summary>
        public static Application Running;

        public Application()
        {
            Documents = new Documents(this);
            Running = this;
        }

        /// <summary>
        /// What GetObject and GetActiveObject find: the running application, else one started with the
        /// documents STANDIN_OPEN_DOCUMENTS lists (the last one active), else null (the CAD is not running).
        /// </summary>
        public static Application Attach()
        {
            if (Running != null) return Running;
            string list = Environment.GetEnvironmentVariable("STANDIN_OPEN_DOCUMENTS");
            if (string.IsNullOrEmpty(list)) return null;
            var app = new Application();
            foreach (string path in list.Split(new[] { Path.PathSeparator }, StringSplitOptions.RemoveEmptyEntries))
                app.Documents.Open(path);
            return app;
        }

        /// <summary>The CAD's installation folder: STANDIN_INSTALL_DIR, else the install folder beside the program.</summary>
        public static string InstallDir =>
            Environment.GetEnvironmentVariable("STANDIN_INSTALL_DIR") ?? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "install");

        public SolidEdgeFramework.Documents Documents { get; }
        public object ActiveDocument => ((Documents)Documents).Active;
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; } = true;

        public void Quit()
        {
            Quitting();
            ((Documents)Documents).CloseAll();
            if (Running == this) Running = null;
        }
    }
}
