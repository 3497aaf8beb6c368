/*
 * Delegate for OnCommandUpdateUI; handlers may edit lCmdFlags and nIDBitmap and must assign
 * MenuItemText.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEAddInEvents_OnCommandUpdateUIEventHandler([In] int nCmdID, [In, Out] ref int lCmdFlags, [Out, MarshalAs(UnmanagedType.BStr)] out string MenuItemText, [In, Out] ref int nIDBitmap);
}
