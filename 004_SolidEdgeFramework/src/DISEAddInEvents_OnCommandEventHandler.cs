/*
 * Delegate for OnCommand; the handler gets only the command id.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEAddInEvents_OnCommandEventHandler([In] int nCmdID);
}
