// Stand-in for the application's version (Program/version.txt of the install folder, as InstallData.cs reads it),
// the environment of its active document, its commands (StartCommand: the place-part command asks the OnPlacePartUI
// handlers for the file, as its dialog would, and places it in the active assembly; a refresh has nothing to redraw
// here), a window's Visible, a document's Windows and EditProperties, and an assembly's AddByFilename and an
// occurrence's Replace (<occurrence name="File.par:1" file=".."/>). Windows-style paths ('\') are taken as the CAD takes them.
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using SolidEdgeConstants;
using SolidEdgeCommandConstants = SolidEdgeFramework.SolidEdgeCommandConstants;
using DISEFileUIEvents_OnPlacePartUIEventHandler = SolidEdgeFramework.DISEFileUIEvents_OnPlacePartUIEventHandler;

namespace StandIn
{
    public partial class Application : SolidEdgeFramework.ISEFileUIEvents_Event
    {
        public string Version => File.ReadAllText(Path.Combine(InstallDir, "Program", "version.txt")).Trim();

        public string ActiveEnvironment
        {
            get
            {
                switch ((ActiveDocument as Document)?.Type)
                {
                    case DocumentTypeConstants.igAssemblyDocument: return "Assembly";
                    case DocumentTypeConstants.igPartDocument: return "Part";
                    case DocumentTypeConstants.igSheetMetalDocument: return "SheetMetal";
                    case DocumentTypeConstants.igDraftDocument: return "Draft";
                    case DocumentTypeConstants.igWeldmentDocument: return "Weldment";
                    default: return "";
                }
            }
        }

        public event DISEFileUIEvents_OnPlacePartUIEventHandler OnPlacePartUI;

        public void StartCommand(SolidEdgeCommandConstants CommandID)
        {
            if (CommandID != SolidEdgeCommandConstants.seAssemblyPlacePartCommand) return;
            var assembly = ActiveDocument as AssemblyDocument ?? throw new InvalidOperationException("Place Part needs an active assembly.");
            string file = null, title = null;
            OnPlacePartUI?.Invoke(out file, out title);
            if (!string.IsNullOrEmpty(file)) ((Occurrences)assembly.Occurrences).AddByFilename(file);
        }

        /// <summary>A file name as a program on Windows passes it.</summary>
        internal static string LocalPath(string file) => Path.DirectorySeparatorChar == '/' ? file.Replace('\\', '/') : file;
    }

    public partial class Window
    {
        public bool Visible { get; set; } = true;
    }

    public partial class Document
    {
        public object Windows => new Items(new[] { Window });

        /// <summary>The properties dialog: the user closes it without changes.</summary>
        public void EditProperties() { }
    }

    public partial class Occurrences
    {
        public SolidEdgeAssembly.Occurrence AddByFilename(string OccurrenceFileName)
        {
            string file = Path.GetFullPath(Application.LocalPath(OccurrenceFileName));
            if (!File.Exists(file)) throw new FileNotFoundException("The file does not exist.", file);
            var e = new XElement("occurrence", new XAttribute("name", Occurrence.NextName(m_Document, file)), new XAttribute("file", file));
            m_Document.Root.Add(e);
            return (Occurrence)m_Document.Wrap(e);
        }
    }

    public partial class Occurrence
    {
        /// <summary>"File.par:n", n one above the highest in use for that file name.</summary>
        internal static string NextName(Document assembly, string file)
        {
            string name = Path.GetFileName(file) + ":";
            int n = assembly.Elements("occurrence").Select(o => (string)o.Attribute("name"))
                .Where(o => o.StartsWith(name, StringComparison.OrdinalIgnoreCase) && int.TryParse(o.Substring(name.Length), out _))
                .Select(o => int.Parse(o.Substring(name.Length))).DefaultIfEmpty(0).Max();
            return name + (n + 1);
        }

        public void Replace(string NewOccurrenceFileName, bool ReplaceAll)
        {
            string file = Path.GetFullPath(Application.LocalPath(NewOccurrenceFileName));
            if (!File.Exists(file)) throw new FileNotFoundException("The file does not exist.", file);
            Xml.SetAttributeValue("name", NextName(Document, file));
            Xml.SetAttributeValue("file", file);
            m_OccurrenceDocument = null;
        }
    }
}
