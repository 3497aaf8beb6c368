/*
 * Delegate for BeforeDocumentPrint; same parameters as AfterDocumentPrint, with both arrays passed
 * by reference.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_BeforeDocumentPrintEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);
}
