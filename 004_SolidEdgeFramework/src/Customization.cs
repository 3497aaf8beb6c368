/*
 * Exposes customization through a late-bound IDispatch interface, with each member reached by its
 * DispId. It hands out the sub-objects for ribbon themes, the radial menu and window switching,
 * plus Application and Parent, which both return an Application. BeginCustomization and
 * EndCustomization take no arguments and return nothing, and the interface itself enforces no
 * pairing between them.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("6442B504-1C6A-4C7C-9C49-31A20985A33C"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), ComImport]
    public interface Customization
    {
        /// <summary>
        /// Application and Parent are separate DispIds, 0xcc and 0xcd, that share one return type.
        /// </summary>
        [DispId(0xcc)]
        Application Application { [DispId(0xcc), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xcd)]
        Application Parent { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(300)]
        RibbonBarThemes RibbonBarThemes { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(300)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0x12d)]
        RadialMenu RadialMenu { [DispId(0x12d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0x130)]
        SwitchWindowCust SwitchWindowCust { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x130)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        /// <summary>
        /// DispIds do not follow declaration order: 0x12e and 0x12f fall between the properties'
        /// 0x12d and 0x130. A new member therefore needs an unused number, not simply the next one.
        /// </summary>
        [DispId(0x12e), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void BeginCustomization();
        [DispId(0x12f), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void EndCustomization();
    }
}
