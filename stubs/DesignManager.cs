// Stand-in for the CAD's design manager server (ProgId "DesignManager.Application"). Its vault is a local folder:
// env STANDIN_VAULT_DIR (else Vault/ in the install folder); a scope http://host/path is its folder host/path there,
// and the vault folder is the cache location. Broken links are the <link file> and <occurrence file> of a document
// (Document.cs) whose file is missing.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace StandIn
{
    [ComVisible(true), ProgId("DesignManager.Application")]
    public class DesignManagerApplication : DesignManager.Application
    {
        private static string Vault => Environment.GetEnvironmentVariable("STANDIN_VAULT_DIR") ?? Path.Combine(Application.InstallDir, "Vault");

        public int FindBrokenLinks(object FileNames, [Optional] object ReportFile, bool Repair, bool Part, bool SheetMetal,
            bool Assembly, bool Draft, bool Weldment, bool Recursive, bool Silent)
        {
            var types = new Dictionary<string, bool> { [".par"] = Part, [".psm"] = SheetMetal, [".asm"] = Assembly, [".dft"] = Draft, [".pwd"] = Weldment };
            int broken = 0;
            var seen = new HashSet<string>();
            var todo = new Queue<string>(((Array)FileNames).OfType<string>().Where(f => f != "").Select(Path.GetFullPath));
            while (todo.Count > 0)
            {
                string file = todo.Dequeue();
                if (!seen.Add(file) || !types.TryGetValue(Path.GetExtension(file).ToLowerInvariant(), out bool check) || !check) continue;
                foreach (XElement e in XElement.Load(file).Elements().Where(e => e.Name == "link" || e.Name == "occurrence"))
                {
                    string target = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(file), (string)e.Attribute("file")));
                    if (!File.Exists(target)) broken++;
                    else if (Recursive) todo.Enqueue(target);
                }
            }
            return broken;
        }

        public int SearchDocuments(bool IncludeBasicScope, string Scope, bool LatestOnly, ref object Documents, ref long DocumentCount,
            string Filter, ref object IndexArray, ref object FileNameArray, ref object NewNameArray, ref int FileNameCount)
        {
            var found = new List<string>();
            foreach (string scope in Scope.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var uri = new Uri(scope);
                string folder = Path.Combine(Vault, uri.Host, uri.AbsolutePath.Trim('/'));
                if (!Directory.Exists(folder)) return 1;
                found.AddRange(Directory.GetFiles(folder, Filter, SearchOption.AllDirectories).OrderBy(f => f));
            }
            Documents = found.ToArray();
            DocumentCount = found.Count;
            return 0;
        }

        public void GetGlobalParameter(DesignManager.ApplicationGlobalConstants Parameter, ref object Value) => Value = Vault;

        public void Quit() { }
    }
}
