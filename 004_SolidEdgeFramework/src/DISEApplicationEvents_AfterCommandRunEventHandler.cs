/*
 * Delegate for AfterCommandRun; the handler gets only the command id.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterCommandRunEventHandler(int theCommandID);
}
