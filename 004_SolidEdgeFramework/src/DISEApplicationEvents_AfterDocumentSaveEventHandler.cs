/*
 * Delegate for AfterDocumentSave; theDocument arrives as an untyped IDispatch object.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterDocumentSaveEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
}
