// Stand-in for the Windows assembly registration tool: "regasm [/codebase] [/unregister] <assembly>" writes
// (or removes) the ProgId and CLSID keys of the assembly's COM-visible classes, as regasm /codebase does,
// and calls each class's own ComRegisterFunction / ComUnregisterFunction. Mono keeps the registry in files.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using Microsoft.Win32;

static class RegAsm
{
    static int Main(string[] args)
    {
        bool unregister = args.Any(a => a.Equals("/unregister", StringComparison.OrdinalIgnoreCase) || a.Equals("/u", StringComparison.OrdinalIgnoreCase));
        string file = args.LastOrDefault(a => !a.StartsWith("/"));
        if (file == null || !File.Exists(file))
        {
            Console.Error.WriteLine("RegAsm : error RA0000 : Unable to locate input assembly '" + file + "' or one of its dependencies.");
            return 100;
        }
        Assembly assembly = Assembly.LoadFrom(Path.GetFullPath(file));
        foreach (Type t in assembly.GetExportedTypes().Where(IsComClass))
        {
            string clsid = "{" + t.GUID.ToString().ToUpperInvariant() + "}";
            string progId = t.GetCustomAttribute<ProgIdAttribute>()?.Value ?? t.FullName;
            if (unregister)
            {
                Call<ComUnregisterFunctionAttribute>(t);
                Registry.ClassesRoot.DeleteSubKeyTree(progId, false);
                Registry.ClassesRoot.DeleteSubKeyTree(@"CLSID\" + clsid, false);
            }
            else
            {
                using (RegistryKey key = Registry.ClassesRoot.CreateSubKey(progId))
                {
                    key.SetValue("", t.FullName);
                    key.CreateSubKey("CLSID").SetValue("", clsid);
                }
                using (RegistryKey key = Registry.ClassesRoot.CreateSubKey(@"CLSID\" + clsid))
                {
                    key.SetValue("", t.FullName);
                    key.CreateSubKey("ProgId").SetValue("", progId);
                    RegistryKey server = key.CreateSubKey("InprocServer32");
                    server.SetValue("", "mscoree.dll");
                    server.SetValue("Class", t.FullName);
                    server.SetValue("Assembly", assembly.FullName);
                    server.SetValue("CodeBase", new Uri(assembly.Location).AbsoluteUri);
                }
                Call<ComRegisterFunctionAttribute>(t);
            }
        }
        Console.WriteLine("Types " + (unregister ? "un-registered" : "registered") + " successfully");
        return 0;
    }

    // Mono answers an empty GUID for a class that names none, where Windows makes one up: such classes are left out.
    static bool IsComClass(Type t) =>
        t.IsClass && !t.IsAbstract && !t.IsGenericType && t.GUID != Guid.Empty && t.GetConstructor(Type.EmptyTypes) != null &&
        (t.GetCustomAttribute<ComVisibleAttribute>() ?? t.Assembly.GetCustomAttribute<ComVisibleAttribute>())?.Value != false;

    static void Call<TAttribute>(Type t) where TAttribute : Attribute
    {
        foreach (MethodInfo m in t.GetMethods(BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
            if (m.IsDefined(typeof(TAttribute), false)) m.Invoke(null, new object[] { t });
    }
}
