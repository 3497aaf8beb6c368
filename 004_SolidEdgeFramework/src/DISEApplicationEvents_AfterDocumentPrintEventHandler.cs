/*
 * Delegate for AfterDocumentPrint; hDC is an int and both arrays pass by reference.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_AfterDocumentPrintEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);
}
