/*
 * Delegate for AfterWindowActivate; theWindow comes in as an untyped IDispatch object.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterWindowActivateEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
}
