/*
 * Declares a COM dispatch interface with the same members, signatures and DispIds as
 * CPDInitializer but its own GUID. A COM object answers to it only if it supports this interface
 * identity. A reference of one type cannot simply be cast to the other.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("F0F14395-2811-4790-AF4D-9F8DABFFDFFC")]
    public interface CPDInitializerInsightXT {

        /// <summary>
        /// psaDocs arrives as a System.Array whose element type and bounds are set by the server,
        /// so inspect both before indexing it.
        /// </summary>
        [DispId(1610678272)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetDocuments(out Array psaDocs);

        [DispId(1610678273)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [MarshalAs(UnmanagedType.Struct)] out object pvPropInfo);

        [DispId(1610678274)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [In()] [MarshalAs(UnmanagedType.Struct)] object vPropInfo);

        [DispId(1610678275)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetItemTypes([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, out Array psaItemTypes);

        /// <summary>
        /// This takes an item type string in addition to the document name. Like the other getters,
        /// it returns its result as an untyped VARIANT through an out parameter.
        /// </summary>
        [DispId(1610678276)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetMappedPropertiesInfo([In()] [MarshalAs(UnmanagedType.BStr)] string bstrDocName, [In()] [MarshalAs(UnmanagedType.BStr)] string bstrItemType, [MarshalAs(UnmanagedType.Struct)] out object pvPropInfo);

        [DispId(1610678277)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetControlsBehavior([In()] bool vbDisableAssignAllButtonAndMenu, [In()] bool vbDisableRestoreButton, [In()] bool vbDisableItemIDCell, [In()] bool vbDisableItemRevisionCell, [In()] bool vbDisableItemNameCell, [In()] bool vbDisableDatasetNameCell);
    }
}
