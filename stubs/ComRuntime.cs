// Stand-in for the COM runtime calls that fail without COM (GetObject, Marshal.GetActiveObject,
// Marshal.ReleaseComObject/FinalReleaseComObject): they serve the running stand-in CAD and hand
// real COM objects on to the runtime's own calls; and VB's ChDrive.
using System;
using Microsoft.VisualBasic.CompilerServices;

[StandardModule]
public static class ComRuntime
{
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
    public static object GetObject(string PathName = null, string Class = null)
    {
        if (Class == "SolidEdge.Application" && string.IsNullOrEmpty(PathName))
            return StandIn.TypeIdentifierProxy.ForCaller(StandIn.Application.Attach() ?? throw new Exception("Cannot create ActiveX component."), System.Reflection.Assembly.GetCallingAssembly());
        return Microsoft.VisualBasic.Interaction.GetObject(PathName, Class);
    }

    /// <summary>VB's ChDrive (it throws for a path without a drive letter): a system without drive letters has none to change.</summary>
    public static void ChDrive(string Drive)
    {
        if (System.IO.Path.VolumeSeparatorChar == ':') Microsoft.VisualBasic.FileSystem.ChDrive(Drive);
    }
}

public static class Marshal
{
    public static object GetActiveObject(string progID)
    {
        if (progID == "SolidEdge.Application")
            return StandIn.Application.Attach() ?? throw new System.Runtime.InteropServices.COMException("Operation unavailable", unchecked((int)0x800401E3));
        return System.Runtime.InteropServices.Marshal.GetActiveObject(progID);
    }

    public static int ReleaseComObject(object o) =>
        System.Runtime.InteropServices.Marshal.IsComObject(o) ? System.Runtime.InteropServices.Marshal.ReleaseComObject(o) : 0;

    public static int FinalReleaseComObject(object o) =>
        System.Runtime.InteropServices.Marshal.IsComObject(o) ? System.Runtime.InteropServices.Marshal.FinalReleaseComObject(o) : 0;
}
