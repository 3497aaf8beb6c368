/*
 * Declares a COM dispatch interface through which .NET code reaches a collection of ribbon tabs.
 * The runtime supplies every member body and forwards each call to the COM object by its dispatch
 * ID. The collection can be counted, indexed through Item, enumerated with foreach, and changed
 * with Insert and Remove.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport,
     DefaultMember("Item"),
     Guid("65A7B8A2-0A86-4EA7-92FB-2A78E944FF96"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
     TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBarTabs : IEnumerable
    {
        [DispId(0xcc)]
        Application Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcc)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xcd)]
        RibbonBar Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xc9)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)] get; }

        /// <summary>
        /// Dispatch ID 0 is the COM default member, which matches DefaultMember("Item"). Index
        /// crosses as a VARIANT, so the COM object decides which key types it accepts.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTab Item([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Dispatch ID -4 is the standard COM new-enumerator slot. The custom marshaler wraps the
        /// returned IEnumVARIANT as a .NET IEnumerator, which is what lets foreach work over this
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();

        /// <summary>
        /// Item and AtItem both travel as VARIANTs, and mode is passed through as a
        /// RibbonBarInsertMode value. The inserted tab comes back as the result.
        /// </summary>
        [DispId(0xca), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTab Insert([In, MarshalAs(UnmanagedType.Struct)] object Item, [In, MarshalAs(UnmanagedType.Struct)] object AtItem, [In] RibbonBarInsertMode mode);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcb)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Item);
    }
}
