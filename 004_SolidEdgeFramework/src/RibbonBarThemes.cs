/*
 * Declares the collection of ribbon themes whose Parent is Customization. Like the other
 * collections here, it offers Count, an indexed Item and foreach enumeration. It adds Create,
 * Remove, ActivateTheme and Commit. Create takes an existing theme to base the new one on and
 * returns the new RibbonBarTheme. Commit takes no arguments and is a call of its own, separate
 * from the members that change the collection.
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
     Guid("6C140BA1-E93A-4D4A-8B07-CEE1578A2F0B"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
     TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBarThemes : IEnumerable
    {
        [DispId(0xcc)]
        Application Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcc)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xcd)]
        Customization Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xcd)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xc9)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xc9)] get; }

        /// <summary>
        /// Index is a VARIANT, so any key type the COM object accepts passes through unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTheme Item([In, MarshalAs(UnmanagedType.Struct)] object Index);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)] [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        IEnumerator GetEnumerator();

        /// <summary>
        /// BasedOffTheme travels as a VARIANT, so the COM object decides which forms it accepts.
        /// </summary>
        [DispId(400), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTheme Create([In, MarshalAs(UnmanagedType.Struct)] object BasedOffTheme);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x191)]
        void Commit();

        /// <summary>
        /// Remove and ActivateTheme each name the theme through a VARIANT, the same way Item takes
        /// its Index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x192)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Theme);

        [DispId(0x193), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void ActivateTheme([In, MarshalAs(UnmanagedType.Struct)] object Theme);
    }
}
