/*
 * Delegate for AfterNewWindow; theWindow arrives as an untyped IDispatch object, hidden from COM.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterNewWindowEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
}
