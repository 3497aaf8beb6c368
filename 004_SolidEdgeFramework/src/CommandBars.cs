/*
 * Declares three dispatch-only collection interfaces over host objects: the set of command bars,
 * the set of command categories, and one category's commands. Each has a Count, an Item lookup at
 * DispId 0 and a hidden enumerator at DispId -4, so they are all used the same way: enumerate with
 * foreach, or fetch one element by passing an index VARIANT to Item. Commands are reached in three
 * steps: CommandCategories.Item yields a CommandCategory, which is itself a collection whose Item
 * yields CommandInfo objects.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// FNonExtensible marks the dispatch interface as closed, so it offers no members beyond those
    /// declared. DefaultMember together with DispId 0 on Item makes Item the value member that
    /// late-bound callers use when they index the collection directly.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("1D3DA501-9BFF-11D1-BA96-080036230602"), TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
    public interface CommandBars : IEnumerable
    {
        [DispId(1)]
        CommandBar ActiveMenuBar { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(1)] get; }
        [DispId(2)]
        object Application { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(2)] get; }
        [DispId(3)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(3)] get; }
        [DispId(4)]
        bool DisplayTooltips { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(4)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(4)] [param: In] set; }
        [DispId(5)]
        bool LargeButtons { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(5)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(5)] [param: In] set; }
        [DispId(6)]
        object Parent { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(6)] get; }
        /// <summary>
        /// Every argument is optional and sent as a VARIANT. Any that are omitted arrive as
        /// Type.Missing from C#, so a call with no arguments compiles, and the host decides the
        /// defaults.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandBar Add([In, Optional] [MarshalAs(UnmanagedType.Struct)] object Name, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object Position, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object MenuBar, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object Temporary);
        /// <summary>
        /// FindControl takes the same kind of optional VARIANT arguments. It returns the general
        /// CommandBarControl type, not a specific control kind such as a popup.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandBarControl FindControl([In, Optional] [MarshalAs(UnmanagedType.Struct)] object Type, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object Id, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object Tag, [In, Optional] [MarshalAs(UnmanagedType.Struct)] object Visible);
        /// <summary>
        /// Index is a VARIANT, so the host, not the compiler, checks what kind of key is passed.
        /// DispId 0 makes this the dispatch value member.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandBar Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is the standard new-enum id. The custom marshaler wraps the host's
        /// IEnumVARIANT as an IEnumerator so foreach works, and new hides the inherited IEnumerable
        /// method so that this marshaled one is the one bound.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Unlike CommandBars, this interface lacks FNonExtensible. Its DispIds start with Parent at 1,
    /// so even the same-named Count and Parent members carry different numbers than in CommandBars
    /// and cannot be swapped between the two interfaces.
    /// </summary>
    [ComImport, Guid("38F26ABA-1A45-4423-AC3A-1C79D0BA52BC"), TypeLibType(TypeLibTypeFlags.FDispatchable), DefaultMember("Item"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandCategories : IEnumerable
    {
        [DispId(1)]
        object Parent { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(1)] get; }
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(2)] get; }

        [DispId(0)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandCategory Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// This enumerator follows the same pattern as in CommandBars; the different attribute
        /// order has no effect on binding.
        /// </summary>
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// A category is itself a collection whose Item returns CommandInfo entries. Its Caption and
    /// Count have only getters, so a category cannot be renamed or resized through this interface.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("CD9C184E-798B-45FE-BDA2-920F71BB1C5A"), TypeLibType(TypeLibTypeFlags.FDispatchable), DefaultMember("Item")]
    public interface CommandCategory : IEnumerable
    {
        [DispId(1)]
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(1)] get; }
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(2)] get; }

        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        CommandInfo Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Enumerating a category yields its CommandInfo entries through the same IEnumVARIANT
        /// marshaler used by the other two collections.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        new IEnumerator GetEnumerator();
    }
}
