/*
 * Declares a COM dispatch interface whose single method takes an attribute set name and an
 * attribute name and returns a QueryObjects collection. Application and Parent lead back to the
 * objects above it.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("FF48E641-4249-11D2-9949-080036947803")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface AttributeQuery {

        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        QueryObjects QueryByName([In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object AttributeSetName, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object AttributeName);

        [DispId(2)]
        Application Application {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(2)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(3)]
        object Parent {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(3)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
    }
}
