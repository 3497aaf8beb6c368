/*
 * Delegate for AfterDocumentOpen; theDocument comes in as an untyped IDispatch object.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterDocumentOpenEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
}
