/*
 * Declares the COM dispatch collection of AttributeSet objects, one level above AttributeSet. Add
 * creates a set from a name, Item retrieves one, and Remove deletes one by name. Count and
 * enumeration list the sets.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("89694166-9634-11D3-A3FE-0004AC969602")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [DefaultMember("Item")]
    public interface AttributeSets : IEnumerable {

        [DispId(1)]
        int Count {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(1)]
            get;
        }

        /// <summary>
        /// This follows the same pattern as AttributeSet: DispId -4 plus the
        /// IEnumVARIANT-to-IEnumerator marshaler is what lets foreach iterate the sets.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        AttributeSet Item([In()] [MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Unlike AttributeSet.Add, this takes no type argument. Each attribute later added to the
        /// returned set gets its own AttributeTypeConstants type.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        [return: MarshalAs(UnmanagedType.Interface)]
        AttributeSet Add([In()] [MarshalAs(UnmanagedType.BStr)] string Name);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        void Remove([In()] [MarshalAs(UnmanagedType.BStr)] string Name);
    }
}
