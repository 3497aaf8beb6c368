/*
 * Delegate for BeforeCommandRun; the handler gets only the command id.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_BeforeCommandRunEventHandler(int theCommandID);
}
