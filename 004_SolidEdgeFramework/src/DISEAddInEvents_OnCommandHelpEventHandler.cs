/*
 * Delegate for OnCommandHelp; all three arguments arrive as plain ints.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEAddInEvents_OnCommandHelpEventHandler([In] int hFrameWnd, [In] int uHelpCommand, [In] int nCmdID);
}
