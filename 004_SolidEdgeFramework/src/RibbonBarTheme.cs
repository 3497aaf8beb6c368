/*
 * Declares the dispatch interface for one ribbon theme. It links up to its Application and to the
 * RibbonBarThemes collection that holds it, and down to the RibbonBars it contains. Every call
 * goes through IDispatch by dispatch ID, and the runtime supplies each body.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport,
     Guid("15945626-FC1D-4A12-913E-78C4B297E19C"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
     TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBarTheme
    {
        [DispId(0x6b)]
        Application Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6b)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0x6c)]
        RibbonBarThemes Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6c)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(100)]
        RibbonBars RibbonBars { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(100)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// GlobalControlSize and GlobalControlText can be read and written, and each is typed by
        /// its own enum. Every set is a separate dispatch call to the COM object.
        /// </summary>
        [DispId(0x69)]
        RibbonBarControlSize GlobalControlSize { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x69)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x69)] set; }

        [DispId(0x6a)]
        RibbonBarControlText GlobalControlText { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6a)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6a)] set; }

        /// <summary>
        /// Active has only a getter. ActivateTheme on RibbonBarThemes is the member in this code
        /// that takes a theme to activate.
        /// </summary>
        [DispId(0x6d)]
        bool Active { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6d)] get; }

        /// <summary>
        /// Name crosses as a BSTR in both directions, so the .NET string is converted on every get
        /// and every set.
        /// </summary>
        [DispId(0x65)]
        string Name { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x65)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x65)] set; }
    }
}
