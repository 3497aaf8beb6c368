/*
 * Declares the application-level dispatch event interface: sixteen callbacks at DispIds 1 to 0x10
 * covering documents, windows, environments, commands and quitting. Documents, windows and
 * environments arrive as IDispatch objects typed object, so a handler must cast them before use,
 * while the command events pass only an int id. The server reaches each callback by its DispId,
 * not by its declaration order.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("5E23ED5B-64E5-11D1-BA6B-080036230602"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), ComImport]
    public interface DISEApplicationEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void AfterActiveDocumentChange([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        /// <summary>
        /// Unlike the other callbacks, the command id here has no [In] attribute; for an int passed
        /// by value this makes no difference to marshaling.
        /// </summary>
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterCommandRun(int theCommandID);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterDocumentOpen([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        /// <summary>
        /// The print events pass the device context as an int and pass ModelToDC and Rect as arrays
        /// by reference marked [In]. The signature fixes neither the element type nor the length,
        /// so a handler should check both before indexing.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterDocumentPrint([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)]
        void AfterDocumentSave([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AfterEnvironmentActivate([In, MarshalAs(UnmanagedType.IDispatch)] object theEnvironment);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void AfterNewDocumentOpen([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        void AfterNewWindow([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(9)]
        void AfterWindowActivate([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void BeforeCommandRun(int theCommandID);
        [DispId(11), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeDocumentClose([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
        /// <summary>
        /// BeforeDocumentPrint has exactly the parameters of AfterDocumentPrint, so one handler
        /// method can serve both delegates.
        /// </summary>
        [DispId(12), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeDocumentPrint([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument, [In] int hDC, [In] ref Array ModelToDC, [In] ref Array Rect);
        [DispId(13), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeEnvironmentDeactivate([In, MarshalAs(UnmanagedType.IDispatch)] object theEnvironment);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)]
        void BeforeWindowDeactivate([In, MarshalAs(UnmanagedType.IDispatch)] object theWindow);
        /// <summary>
        /// BeforeQuit is the only callback here that takes no arguments.
        /// </summary>
        [DispId(15), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeforeQuit();
        /// <summary>
        /// BeforeDocumentSave uses DispId 0x10 (16), the number after BeforeQuit's 15, even though
        /// AfterDocumentSave sits at 5.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)]
        void BeforeDocumentSave([In, MarshalAs(UnmanagedType.IDispatch)] object theDocument);
    }
}
