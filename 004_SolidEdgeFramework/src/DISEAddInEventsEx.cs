/*
 * Repeats the three add-in callbacks with the same signatures at DispIds 1 to 3 and adds
 * OnCommandOnLineHelp at DispId 4. A sink written for the first three keeps its dispatch numbers
 * unchanged under this interface.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("2F2F586E-00F1-4992-BBCB-C9987D30797A"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), ComImport]
    public interface DISEAddInEventsEx
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommand([In] int nCmdID);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)]
        void OnCommandHelp([In] int hFrameWnd, [In] int uHelpCommand, [In] int nCmdID);
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommandUpdateUI([In] int nCmdID, [In, Out] ref int lCmdFlags, [MarshalAs(UnmanagedType.BStr), Out] out string MenuItemText, [In, Out] ref int nIDBitmap);
        /// <summary>
        /// HelpURL is an out BSTR, so the handler must assign it, even if only to null, on every
        /// path before returning.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommandOnLineHelp([In] int uHelpCommand, [In] int nCmdID, [MarshalAs(UnmanagedType.BStr), Out] out string HelpURL);
    }
}
