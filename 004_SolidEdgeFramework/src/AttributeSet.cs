/*
 * Declares the COM dispatch collection that holds Attribute objects. Add creates one from a name
 * and an AttributeTypeConstants type, Item fetches one, and Remove drops one by name. Count,
 * SetName and enumeration report on the set. AttributeSets.Item and AttributeSets.Add return
 * objects of this type.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("89694167-9634-11D3-A3FE-0004AC969602")]
    [DefaultMember("Item")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface AttributeSet : IEnumerable {

        [DispId(65536)]
        int Count {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(65536)]
            get;
        }

        /// <summary>
        /// DispId -4 marks the COM enumeration member. The custom marshaler turns the IEnumVARIANT
        /// it returns into an IEnumerator, which is what makes foreach over the set work.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden | TypeLibFuncFlags.FRestricted)]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// DispId 0 makes Item the default member, matching the DefaultMember attribute above. Its
        /// index travels as a VARIANT, unlike Remove, which takes a name string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Attribute Item([In()] [MarshalAs(UnmanagedType.Struct)] object Index);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(65539)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Attribute Add([In()] [MarshalAs(UnmanagedType.BStr)] string Name, [In()] AttributeTypeConstants Type);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(65540)]
        void Remove([In()] [MarshalAs(UnmanagedType.BStr)] string Name);

        [DispId(65538)]
        string SetName {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(65538)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
    }
}
