/*
 * Repeats the add-in event set with context. OnCommand and OnCommandUpdateUI also receive a
 * context value, the active document type, and the active document, window and select set as
 * IDispatch objects. OnCommandHelp and OnCommandOnLineHelp keep their earlier signatures, and
 * DispIds 1 to 4 are unchanged.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), Guid("76E0E7D9-E28B-43E6-91E6-2854C5FDE18B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), ComImport]
    public interface DISEAddInEventsEx2
    {
        /// <summary>
        /// The three active objects are typed as object, so a handler must cast them to the
        /// interfaces it needs.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommand([In] int nCmdID, [In] int Context, [In] int ActiveDocumentType, [In, MarshalAs(UnmanagedType.IDispatch)] object pActiveDocument, [In, MarshalAs(UnmanagedType.IDispatch)] object pActiveWindow, [In, MarshalAs(UnmanagedType.IDispatch)] object pActiveSelectSet);
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommandHelp([In] int hFrameWnd, [In] int uHelpCommand, [In] int nCmdID);
        /// <summary>
        /// The six context arguments come first, and the in/out flags, out text and in/out bitmap
        /// id come last, so the parameter order differs from DISEAddInEvents.OnCommandUpdateUI.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void OnCommandUpdateUI([In] int nCmdID, [In] int Context, [In] int ActiveDocumentType, [In, MarshalAs(UnmanagedType.IDispatch)] object pActiveDocument, [MarshalAs(UnmanagedType.IDispatch), In] object pActiveWindow, [MarshalAs(UnmanagedType.IDispatch), In] object pActiveSelectSet, [In, Out] ref int lCmdFlags, [Out, MarshalAs(UnmanagedType.BStr)] out string MenuItemText, [In, Out] ref int nIDBitmap);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)]
        void OnCommandOnLineHelp([In] int uHelpCommand, [In] int nCmdID, [MarshalAs(UnmanagedType.BStr), Out] out string HelpURL);
    }
}
