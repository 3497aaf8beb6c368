/*
 * Describes a host popup menu control that .NET reaches only through COM late binding. Each
 * property read, property write or method call becomes an IDispatch invoke, looked up by the
 * member's DispId rather than by its name. The first block of members, with DispIds starting at
 * 0x1001, covers state shared with other controls, such as text, flags and position. The last two
 * members, at 0x1002, lead from the popup to its own bar and its child controls, so items nested
 * under a popup are reached by reading Controls and then walking that collection.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Managed code never implements this interface. ComImport with this GUID lets a COM object
    /// returned by the host be cast to it. InterfaceIsIDispatch sends every call through IDispatch,
    /// so each member's DispId must match the host's type library, while member order and names do
    /// not matter for binding.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("1D3DA504-9BFF-11D1-BA96-080036230602")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CommandBarPopup
    {
        /// <summary>
        /// The owning application comes back as an untyped dispatch pointer, so callers must cast
        /// it or use dynamic to reach its members.
        /// </summary>
        [DispId(0x10010001)]
        object Application { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010001)] get; }
        [DispId(0x10010002)]
        bool BeginGroup { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010002)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010002)] set; }
        [DispId(0x10010003)]
        bool BuiltIn { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010003)] get; }
        [DispId(0x10010004)]
        bool BuiltInFace { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010004)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010004)] set; }
        /// <summary>
        /// Strings cross as BSTRs in both directions. Managed strings are immutable, so editing a
        /// value read from here changes nothing in the host until it is assigned back through the
        /// setter.
        /// </summary>
        [DispId(0x10010005)]
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010005)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010005)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010006)]
        string DescriptionText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010006)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010006)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010007)]
        bool Enabled { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010007)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010007)] set; }
        [DispId(0x10010008)]
        int FaceId { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010008)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010008)] [param: In] set; }
        /// <summary>
        /// Height has only a getter, and so do Left, Top and Width below. Size and position can be
        /// read but not set through this interface, and an assignment fails to compile.
        /// </summary>
        [DispId(0x10010009)]
        int Height { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010009)] get; }
        [DispId(0x1001000a)]
        int HelpContextId { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000a)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000a)] [param: In] set; }
        [DispId(0x1001000b)]
        string HelpFile { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000b)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000b)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x1001000c)]
        int Id { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000c)] get; }
        [DispId(0x1001000d)]
        int Index { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000d)] get; }
        [DispId(0x1001000e)]
        int Left { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000e)] get; }
        [DispId(0x1001000f)]
        string OnAction { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000f)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x1001000f)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010010)]
        string ParameterText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010010)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010010)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }
        /// <summary>
        /// Parent is typed as CommandBar here, unlike the untyped Parent on the collection
        /// interfaces, so the bar holding this popup can be used without a cast.
        /// </summary>
        [DispId(0x10010011)]
        CommandBar Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010011)] get; }
        [DispId(0x10010012)]
        string ShortcutText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010012)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010012)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010013)]
        string Tag { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010013)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010013)] [param: In] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010014)]
        string TooltipText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010014)] get; [param: In] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010014)] [param: MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(0x10010015)]
        int Top { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010015)] get; }
        /// <summary>
        /// The control kind is returned as the host's SeControlType enum, so code holding a control
        /// can compare it against that enum's values.
        /// </summary>
        [DispId(0x10010016)]
        SeControlType Type { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010016)] get; }
        [DispId(0x10010017)]
        bool Visible { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010017)] get; [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010017)] [param: In] set; }
        [DispId(0x10010018)]
        int Width { [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10010018)] get; }

        /// <summary>
        /// Temporary is optional and travels as a VARIANT. When a C# caller omits it, the compiler
        /// passes Type.Missing, which marks the argument as not supplied and leaves the host to
        /// apply its own default.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x10010019)]
        void Delete([In, Optional][MarshalAs(UnmanagedType.Struct)] object Temporary);
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x1001001a)]
        void Execute();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x1001001b)]
        void Help();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(0x1001001c)]
        void LoadFace([MarshalAs(UnmanagedType.BStr)] string Face);

        /// <summary>
        /// From here the DispIds use the 0x1002 range. Changing a number in either range breaks the
        /// call, because the runtime invokes members by these numbers alone.
        /// </summary>
        [DispId(0x10020001)]
        CommandBar CommandBar { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10020001)] get; }
        /// <summary>
        /// Controls is how the entries nested under this popup are reached, while CommandBar gives
        /// the bar object that the popup opens.
        /// </summary>
        [DispId(0x10020002)]
        CommandBarControls Controls { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)] [DispId(0x10020002)] get; }
    }
}
