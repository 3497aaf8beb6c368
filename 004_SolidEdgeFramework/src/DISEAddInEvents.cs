/*
 * Declares a non-extensible dispatch event interface whose three callbacks each receive a command
 * id, nCmdID; the server invokes them by DispIds 1 to 3.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("0F539245-4816-11D2-B5AC-080036E8B802"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible), ComImport]
    public interface DISEAddInEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommand([In] int nCmdID);
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnCommandHelp([In] int hFrameWnd, [In] int uHelpCommand, [In] int nCmdID);
        /// <summary>
        /// OnCommandUpdateUI answers through its parameters. lCmdFlags and nIDBitmap arrive with
        /// values the handler may change, while MenuItemText is out-only, so the handler has to
        /// assign it before returning.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)]
        void OnCommandUpdateUI([In] int nCmdID, [In, Out] ref int lCmdFlags, [MarshalAs(UnmanagedType.BStr), Out] out string MenuItemText, [In, Out] ref int nIDBitmap);
    }
}
