/*
 * Declares managed views of the host's COM interfaces for commands, command bars, command bar
 * buttons and block table events, plus delegate types whose signatures match event callbacks.
 * Every interface here is ComImport with InterfaceIsIUnknown, so calls go through the vtable in
 * the order members are declared, and DispId values are not used to dispatch them. Adding,
 * removing or reordering a member shifts every later slot and sends calls to the wrong native
 * method. All accessors and methods are InternalCall, so the runtime supplies the call stubs.
 * Strings cross as BSTRs and objects as interface pointers, as each MarshalAs states.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    #region ISECommand

    /// <summary>
    /// Each accessor takes its own vtable slot, getter before setter, after the three IUnknown
    /// slots. Mouse's getter is slot 3 and Window's is slot 4. Done uses slots 5 and 6,
    /// OnEditOwnerChange uses 7 and 8, and OnEnvironmentChange uses 9 and 10, so Start lands in
    /// slot 11.
    /// </summary>
    [ComImport, Guid("F3484607-2AF7-11D1-BA2F-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface ISECommand
    {
        [DispId(0x60020000)]
        Mouse Mouse { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// Marshaled as a bare IUnknown, so callers get an untyped object and must cast it to a
        /// concrete interface before calling anything on it.
        /// </summary>
        [DispId(0x60020001)]
        object Window { [return: MarshalAs(UnmanagedType.IUnknown)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(0x60020002)]
        bool Done { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(0x60020004)]
        int OnEditOwnerChange { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(0x60020006)]
        int OnEnvironmentChange { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// With no DispId, only its position after the properties decides which native method runs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Start();
    }

    #endregion

    #region ISECommandBar

    /// <summary>
    /// The accessors come in DispId order 1 to 15 and are followed by Delete, FindControl, Reset
    /// and ShowPopup. That sequence is the vtable layout and must stay as written.
    /// </summary>
    [ComImport, Guid("5A1831F2-9DA4-11D1-BA98-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface ISECommandBar
    {
        [DispId(1)]
        object Application { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(2)]
        bool BuiltIn { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// Returned as an interface pointer rather than IDispatch, so the result is used through
        /// the typed CommandBarControls wrapper.
        /// </summary>
        [DispId(3)]
        CommandBarControls Controls { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(4)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(5)]
        int Height { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(6)]
        int Index { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(7)]
        int Left { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(8)]
        string Name { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(9)]
        string NameLocal
        {
            // Only the getter carries an explicit BStr mapping. The setter relies on the default
            // COM interop marshaling for strings, which is also BSTR.
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }

        [DispId(10)]
        Environment Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(11)]
        SeBarPosition Position { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(12)]
        int Top { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(13)]
        SeBarType Type { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [DispId(14)]
        bool Visible { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [DispId(15)]
        int Width { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Delete();

        /// <summary>
        /// All five arguments are optional VARIANTs. When a C# caller omits one, Type.Missing is
        /// passed, which reaches the native side as a VARIANT marking the parameter as not
        /// supplied. Named arguments let callers set, for example, only Id and Recursive.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        CommandBarControl FindControl(
            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object Type,

            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object Id,

            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object Tag,

            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object Visible,

            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object Recursive);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Reset();

        /// <summary>
        /// Both coordinates are optional VARIANTs, so either can be left out and is passed as
        /// Type.Missing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ShowPopup(
            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object x,

            [Optional, MarshalAs(UnmanagedType.Struct), In]
            object y);
    }

    #endregion

    #region ISECommandBarButton

    /// <summary>
    /// COM interop does not inherit vtable slots from a base interface, so members are redeclared
    /// here in full. The ones from Application through LoadFace fill the leading slots, and the
    /// button-specific members follow them.
    /// </summary>
    [ComImport, Guid("5A1831F1-9DA4-11D1-BA98-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface ISECommandBarButton : ISECommandBarControl
    {
        /// <summary>
        /// Large decimal DispIds are kept only as metadata. Dispatch still follows declaration
        /// order.
        /// </summary>
        [DispId(268500993)]
        object Application { [return: MarshalAs(UnmanagedType.IDispatch)] [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268500994)]
        bool BeginGroup { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268500995)]
        bool BuiltIn { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268500996)]
        bool BuiltInFace { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268500997)]
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268500998)]
        string DescriptionText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268500999)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501000)]
        int FaceId { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        /// <summary>
        /// Height, Left, Top and Width are read-only here, unlike the settable size and position
        /// properties on ISECommandBar.
        /// </summary>
        [DispId(268501001)]
        int Height { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501002)]
        int HelpContextId { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501003)]
        string HelpFile { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501004)]
        int Id { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501005)]
        int Index { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501006)]
        int Left { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501007)]
        string OnAction { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501008)]
        string ParameterText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501009)]
        CommandBar Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501010)]
        string ShortcutText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501011)]
        string Tag { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501012)]
        string TooltipText { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501013)]
        int Top { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501014)]
        SeControlType Type { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268501015)]
        bool Visible { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268501016)]
        int Width { [MethodImpl(MethodImplOptions.InternalCall)]get; }

        /// <summary>
        /// Temporary is an optional VARIANT. If it is omitted, Type.Missing is sent in its place.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Delete([Optional, MarshalAs(UnmanagedType.Struct), In]object Temporary);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Execute();

        [MethodImpl(MethodImplOptions.InternalCall)]
        void Help();

        /// <summary>
        /// Face crosses as a BSTR that the runtime allocates for the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadFace([MarshalAs(UnmanagedType.BStr)] string Face);

        /// <summary>
        /// These three members come after the inherited-style block, and their DispIds start in a
        /// separate range. They must stay after LoadFace to keep their slots.
        /// </summary>
        [DispId(268632066)]
        object CommandBarButtonEvents { [return: MarshalAs(UnmanagedType.IUnknown)] [MethodImpl(MethodImplOptions.InternalCall)]get; }

        [DispId(268632070)]
        SeButtonState State { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }

        [DispId(268632071)]
        SeButtonStyle Style { [MethodImpl(MethodImplOptions.InternalCall)]get; [MethodImpl(MethodImplOptions.InternalCall)]set; }
    }

    #endregion

    #region ISECommandBarButtonEvents

    /// <summary>
    /// Callback slots run Click, Help and UpdateUI in that order after IUnknown. An implementer's
    /// method order must match for the host's calls to reach the right handler.
    /// </summary>
    [ComImport, Guid("5A1831F0-9DA4-11D1-BA98-080036230602"), TypeLibType(TypeLibTypeFlags.FOleAutomation), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface ISECommandBarButtonEvents
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Click();

        /// <summary>
        /// Both values are input-only 32-bit integers passed by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Help([In] int hFrameWnd, [In] int HelpCommandID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateUI();
    }

    /// <summary>
    /// Has the same parameterless shape as ISECommandBarButtonEvents.Click, so a handler can be
    /// attached for that callback. ComVisible(false) keeps the delegate out of what COM sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISECommandBarButtonEvents_ClickEventHandler();

    /// <summary>
    /// Takes the same two int inputs, in the same order, as ISECommandBarButtonEvents.Help.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISECommandBarButtonEvents_HelpEventHandler([In] int hFrameWnd, [In] int HelpCommandID);

    /// <summary>
    /// Matches ISECommandBarButtonEvents.UpdateUI, which takes no arguments.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISECommandBarButtonEvents_UpdateUIEventHandler();

    #endregion

    #region ISEBendTableEvents

    /// <summary>
    /// Receives BendIndex and ColumnId as input ints. BendUserDataChanged uses the same parameter
    /// pair and order.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISEBendTableEvents_BendSelectEventHandler([In] int BendIndex, [In] int ColumnId);

    /// <summary>
    /// BendTableEnd and BendTableStart take no arguments, so handlers learn only that the event
    /// occurred.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISEBendTableEvents_BendTableEndEventHandler();

    [ComVisible(false)]
    public delegate void ISEBendTableEvents_BendTableStartEventHandler();

    [ComVisible(false)]
    public delegate void ISEBendTableEvents_BendUserDataChangedEventHandler([In] int BendIndex, [In] int ColumnId);

    #endregion

    #region ISEBlockTableEvents

    /// <summary>
    /// BlockTable arrives as an IDispatch pointer, matching ISEBlockTableEvents.AfterUpdate, so the
    /// handler gets a late-bound object.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISEBlockTableEvents_AfterUpdateEventHandler(
        [MarshalAs(UnmanagedType.IDispatch), In]
        object BlockTable);

    /// <summary>
    /// FNonExtensible marks the interface as having a fixed member set in the type library.
    /// AfterUpdate is its only method and sits in the first slot after IUnknown.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FOleAutomation), Guid("55DDE1F4-8AFB-472E-AF0D-5F04FFB25748")]
    public interface ISEBlockTableEvents
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AfterUpdate(
            [MarshalAs(UnmanagedType.IDispatch), In]
            object BlockTable);
    }

    #endregion
}
