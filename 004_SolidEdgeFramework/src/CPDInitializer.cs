/*
 * Declares a COM dispatch interface built around documents named by string. GetDocuments returns
 * an array, the property and item-type methods take a document name, and SetControlsBehavior takes
 * six flags. Every method is void, so all results come back through out parameters.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("B7CCF9E0-0A3C-4ED4-859B-60097E8057ED")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CPDInitializer {

        [DispId(1610678272)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetDocuments(out Array psaDocs);

        /// <summary>
        /// The property information is an untyped VARIANT. SetPropertiesInfo accepts the same
        /// VARIANT type, so a value read here can be changed and passed back under the same
        /// document name.
        /// </summary>
        [DispId(1610678273)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [MarshalAs(UnmanagedType.Struct)] out object pvPropInfo);

        [DispId(1610678274)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [In()] [MarshalAs(UnmanagedType.Struct)] object vPropInfo);

        [DispId(1610678275)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetItemTypes([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, out Array psaItemTypes);

        [DispId(1610678276)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetMappedPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrItemType, [MarshalAs(UnmanagedType.Struct)] out object pvPropInfo);

        /// <summary>
        /// The six booleans are positional and have no defaults, so every call must supply all of
        /// them in the declared order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1610678277)]
        void SetControlsBehavior([In()] bool vbDisableAssignAllButtonAndMenu, [In()] bool vbDisableRestoreButton, [In()] bool vbDisableItemIDCell, [In()] bool vbDisableItemRevisionCell, [In()] bool vbDisableItemNameCell, [In()] bool vbDisableDatasetNameCell);
    }
}
