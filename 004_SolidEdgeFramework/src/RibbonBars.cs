/*
 * Declares the collection of ribbon bars that belongs to one RibbonBarTheme, which is its Parent.
 * It offers Count, an indexed Item that is also the COM default member, and enumeration through
 * GetEnumerator. Unlike RibbonBarTabs, it has no members to insert or remove entries.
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
     Guid("9DF76F46-7386-4AC1-9ECC-2B1BDBF5F74F"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
     TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBars : IEnumerable
    {
        [DispId(0xcc)]
        Application Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcc)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xcd)]
        RibbonBarTheme Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xc9)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)] get; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBar Item([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// This member is marked restricted and hidden, so type-library browsers leave it out. The
        /// custom marshaler wraps the COM enumerator so that foreach works, and each RibbonBar
        /// arrives typed as object.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();
    }
}
