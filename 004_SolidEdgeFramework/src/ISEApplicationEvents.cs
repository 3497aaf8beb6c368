/*
 * Declares the vtable-bound sink through which the application reports document, command,
 * environment, window, print and quit events, handing documents, environments and windows across
 * as IDispatch objects that a handler must cast to typed interfaces.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The vtable twin of DISEApplicationEvents, in the same order; the print events pass the
    /// transform and rectangle by reference to their first element instead of as SAFEARRAYs.
    /// </summary>
    [Guid("F01B176E-5F43-45CA-84BC-A7A657C3D2A2"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation | TypeLibTypeFlags.FNonExtensible), ComImport]
    public interface ISEApplicationEvents
    {
        /// <summary>
        /// MethodImpl InternalCall on each member leaves the body to the runtime's COM interop, and
        /// each member's position fixes its native slot, so inserting or reordering members would
        /// route calls to the wrong handler.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterActiveDocumentChange([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterCommandRun([In] int theCommandID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterDocumentOpen([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        /// <summary>
        /// hDC crosses as a 32-bit int, so it cannot hold a handle wider than 32 bits; the same
        /// holds for BeforeDocumentPrint.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterDocumentPrint([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterDocumentSave([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterEnvironmentActivate([In, MarshalAs(UnmanagedType.IDispatch)] object theEnvironment);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterNewDocumentOpen([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterNewWindow([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterWindowActivate([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        /// <summary>
        /// Pairs with AfterCommandRun, both taking the command as a plain int id.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeCommandRun([In] int theCommandID);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeDocumentClose([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeDocumentPrint([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref double ModelToDC, [In] ref int Rect);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeEnvironmentDeactivate([In, MarshalAs(UnmanagedType.IDispatch)] object theEnvironment);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeWindowDeactivate([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        /// <summary>
        /// BeforeQuit is the only event here with no arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeQuit();
        /// <summary>
        /// Sits last although AfterDocumentSave is near the top; moving it up would shift its own
        /// slot and those of every event below its new place.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeDocumentSave([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
    }
}
