/*
 * Declares a dispatch-only COM collection of ribbon bar themes that also lists and activates
 * graphic windows. Themes are reached by index or by enumeration. Create and Remove each take a
 * theme argument as a VARIANT, and Commit is a separate call. Graphic views are described through
 * ref parameters and activated by window handle.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    /// <summary>
    /// DefaultMember("Item") lets late-bound callers treat Item as the default member, and
    /// IEnumerable makes the collection usable in foreach.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("195C0BF2-FB0E-41D3-AA5A-8E084BE95851"), DefaultMember("Item"), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface SwitchWindowCust : IEnumerable
    {
        [DispId(0xcc)]
        Application Application { [DispId(0xcc), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xcd)]
        Customization Parent { [DispId(0xcd), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0xc9)]
        int Count { [DispId(0xc9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// DispId 0 is the COM default value member. The index arrives as a VARIANT, so numeric and
        /// other key types can be passed.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTheme Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is the standard new-enum slot; the custom marshaler wraps the server's
        /// IEnumVARIANT as a managed IEnumerator.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalTypeRef=typeof(EnumeratorToEnumVariantMarshaler))]
        IEnumerator GetEnumerator();
        [DispId(0x19d), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarTheme Create([MarshalAs(UnmanagedType.Struct), In] object BasedOffTheme);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x19e)]
        void Commit();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x19f)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] object Theme);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a0)]
        void EnumGraphicViews(ref int pNumGraphicViews);
        /// <summary>
        /// All six values pass by reference. hWnd is a uint, the same type ActivateGraphicView
        /// accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(0x1a1)]
        void NextGraphicView([MarshalAs(UnmanagedType.BStr)] ref string strTitle, [MarshalAs(UnmanagedType.BStr)] ref string strFullName, ref int fileType, ref uint hWnd, ref uint bActive, ref uint bDirty);
        [DispId(0x1a2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ActivateGraphicView(uint hWnd);
    }
}
