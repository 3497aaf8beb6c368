/*
 * Delegate for AfterActiveDocumentChange; theDocument arrives as an untyped IDispatch object.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterActiveDocumentChangeEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
}
