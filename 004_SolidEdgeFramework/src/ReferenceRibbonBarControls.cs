/*
 * Declares COM dispatch interfaces and enums that let .NET code reach reference objects and drive
 * a ribbon user interface exposed by an automation server. Each interface is late-bound, so a call
 * becomes an IDispatch invoke keyed by the member's DispId, and the objects that come back are
 * runtime-callable wrappers around server objects. The ribbon types form a navigable tree: a bar
 * exposes its tabs, a tab its groups, a group its controls, and a control can hold a nested
 * controls collection, with Parent getters leading back up. Both collection interfaces share one
 * shape: Count, a default Item indexer, an enumerator for foreach, and Insert and Remove taking
 * VARIANT arguments.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Because the interface is InterfaceIsIDispatch, the order of members here has no effect on
    /// which server member runs. Only the DispId on each member decides that, so changing a DispId
    /// sends the call to a different server member.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable), Guid("8FF2DD02-19B3-11D1-AEAF-08003616CE02")]
    public interface Reference
    {
        /// <summary>
        /// Returned as a bare IDispatch object, so the caller gets an object and must cast it or
        /// use late binding to reach its members.
        /// </summary>
        [DispId(3)]
        object Application
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(4)]
        object Object
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(5)]
        object Parent
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// The server returns an integer that is cast to ObjectType. A number with no matching enum
        /// member still arrives, as an undefined enum value rather than an error.
        /// </summary>
        [DispId(6)]
        ObjectType Type
        {
            [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// The array is passed by reference and marshaled as a SAFEARRAY in both directions. The
        /// server can fill it or replace it, so read the variable after the call instead of keeping
        /// the earlier array reference.
        /// </summary>
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetMatrix([In, Out] ref Array Matrix);
        [DispId(65529)]
        object AttributeSets
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(65529), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// IndexerName gives the C# indexer the underlying property name IsAttributeSetPresent. C#
        /// callers write reference[name], while other .NET languages see a property with that name.
        /// The name is sent as a BSTR and a bool comes back.
        /// </summary>
        [IndexerName("IsAttributeSetPresent")]
        [DispId(65532)]
        bool this[[In, MarshalAs(UnmanagedType.BStr)] string Name]
        {
            [DispId(65532), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// This getter has its own DispId, 7, separate from Parent's 5, so the server answers the
        /// two getters independently.
        /// </summary>
        [DispId(7)]
        object ImmediateParent
        {
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// The setter passes the new string to the server as a BSTR. The getter returns a fresh
        /// managed string, not a live view of the server's value.
        /// </summary>
        [DispId(9)]
        string Style
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// One dispatch call returns three values through out parameters and updates the ref array,
        /// which follows the same in and out rule as GetMatrix. Nothing here ties the array length
        /// to the two counts, so check the array's actual length before indexing it.
        /// </summary>
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetOccurrencesInPath([MarshalAs(UnmanagedType.IDispatch)] out object TopOccurrence, out int NumSubOccurrencesInPath, out int NumBoundSubOccurrencesInPath, [In, Out] ref Array BoundSubOccurrencesInPath);
    }

    /// <summary>
    /// Values cross the COM boundary as their integers, so each number must stay as given.
    /// Renumbering a member would change the meaning of any value passed to or read from the
    /// server.
    /// </summary>
    public enum RevisionRuleType
    {
        LastSavedType = 0,
        LatestReleasedRevision = 1,
        LatestRevision = 2,
        ExternalBOM = 3,
        VersionFromCache = 4
    }

    /// <summary>
    /// Top of the ribbon tree: RibbonBarTabs leads down to the tabs, and Parent leads up to the
    /// RibbonBars collection that holds this bar.
    /// </summary>
    [ComImport]
    [Guid("5B536E10-D0DE-4C67-8EE4-AAC91A2F2754"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBar
    {
        /// <summary>
        /// Unlike Reference's IDispatch getters, these getters return typed interfaces marshaled as
        /// Interface, so their results can be used without casting.
        /// </summary>
        [DispId(107)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(107), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(108)]
        RibbonBars Parent
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(108), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(100)]
        RibbonBarTabs RibbonBarTabs
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// Read-only string: there is no setter, so the environment value can only be read through
        /// this interface.
        /// </summary>
        [DispId(101)]
        string Environment
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(101), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
    }

    /// <summary>
    /// A single ribbon control. Its RibbonBarControls getter leads down to nested controls, which
    /// lets a control contain others, while Parent leads back to the collection that holds it.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("B2B9BD62-2A57-4173-87E8-761541368633")]
    public interface RibbonBarControl
    {
        /// <summary>
        /// DispIds 107 and 108 recur for Application and Parent across the ribbon interfaces.
        /// RibbonBarGroup and RibbonBarTab write them in hex as 0x6b and 0x6c, which are the same
        /// numbers. Reusing them does no harm, because dispatch ids are looked up per interface.
        /// </summary>
        [DispId(107)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(107), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(108)]
        RibbonBarControls Parent
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(108), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// Parent and this getter both return RibbonBarControls, but they differ: Parent is the
        /// collection containing this control, and this getter is the collection of its children.
        /// DispId 100 matches the child-collection getters of RibbonBar, RibbonBarGroup and
        /// RibbonBarTab.
        /// </summary>
        [DispId(100)]
        RibbonBarControls RibbonBarControls
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(101)]
        string Name
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(101), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(101), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// Visible, Size and Text are read-write. Each setter sends its value to the server in the
        /// same dispatch call as the assignment.
        /// </summary>
        [DispId(103)]
        bool Visible
        {
            [DispId(103), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [DispId(103), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// Size and Text are typed by the enums below. Their integers cross the call unchanged, so
        /// a cast value outside the defined members is still sent.
        /// </summary>
        [DispId(105)]
        RibbonBarControlSize Size
        {
            [DispId(105), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [DispId(105), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        [DispId(106)]
        RibbonBarControlText Text
        {
            [DispId(106), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [DispId(106), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        /// <summary>
        /// Id and IconId have getters only, so they cannot be changed through this interface.
        /// </summary>
        [DispId(102)]
        int Id
        {
            [DispId(102), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(104)]
        int IconId
        {
            [DispId(104), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
    }

    /// <summary>
    /// Sent to and from the server as integers, so the numbers 0, 1 and 2 must stay as given.
    /// </summary>
    public enum RibbonBarControlSize
    {
        seRibbonBarControlSizeDefault = 0,
        seRibbonBarControlSizeSmall = 1,
        seRibbonBarControlSizeLarge = 2
    }

    public enum RibbonBarControlText
    {
        seRibbonBarControlTextDefault = 0,
        seRibbonBarControlTextOn = 1,
        seRibbonBarControlTextOff = 2
    }

    /// <summary>
    /// DefaultMember("Item") and DispId 0 on Item together make Item the default member, so
    /// late-bound callers can index the collection directly. The IEnumerable base lets C# iterate
    /// it with foreach.
    /// </summary>
    [ComImport]
    [Guid("B047921F-A87F-4C17-8152-156802737B4B"), DefaultMember("Item"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface RibbonBarControls : IEnumerable
    {
        [DispId(204)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(204), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// A collection is reached either through RibbonBarGroup.RibbonBarControls or through
        /// RibbonBarControl.RibbonBarControls. These two getters lead back to those two kinds of
        /// owner.
        /// </summary>
        [DispId(1201)]
        RibbonBarGroup ParentRibbonBarGroup
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(1201), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(1202)]
        RibbonBarControl ParentRibbonBarControl
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(1202), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// DispId 0xc9 (201) is the same id as RibbonBarGroups.Count. Likewise, 0xca (202) and 0xcb
        /// (203) serve Insert and Remove in both collections.
        /// </summary>
        [DispId(0xc9)]
        int Count
        {
            [DispId(0xc9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// Index is marshaled as a VARIANT, so any value the runtime can convert, such as an int or
        /// a string, can be passed. Which kinds of value the server accepts, and where numbering
        /// starts, is decided by the server.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarControl Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 asks the server for its enumerator, and the custom marshaler wraps the
        /// returned IEnumVARIANT as an IEnumerator so foreach works. The new modifier hides
        /// IEnumerable.GetEnumerator behind this COM-backed version. FRestricted and FHidden keep
        /// the member out of type-library browsers.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Item and AtItem travel as VARIANTs like Index, and mode is one RibbonBarInsertMode value
        /// sent as its integer. The control the server returns comes back as a typed interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0xca), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        RibbonBarControl Insert([In, MarshalAs(UnmanagedType.Struct)] object Item, [In, MarshalAs(UnmanagedType.Struct)] object AtItem, [In] RibbonBarInsertMode mode);
        /// <summary>
        /// Takes the item as a VARIANT and returns nothing, so re-read Count or the collection to
        /// see the effect.
        /// </summary>
        [DispId(0xcb), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Item);
    }

    /// <summary>
    /// The middle of the tree: a group belongs to a tab's RibbonBarGroups and exposes its own
    /// RibbonBarControls.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("DF446EB9-AAFA-48A7-AE3F-D46994B80C2E"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface RibbonBarGroup
    {
        [DispId(0x6b)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x6b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0x6c)]
        RibbonBarGroups Parent
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x6c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(100)]
        RibbonBarControls RibbonBarControls
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0x65)]
        string Name
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [DispId(0x65), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [DispId(0x65), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
        [DispId(0x66)]
        int Id
        {
            [DispId(0x66), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0x67)]
        bool Visible
        {
            [DispId(0x67), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [DispId(0x67), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
    }

    /// <summary>
    /// Has the same collection shape as RibbonBarControls but holds groups, and Parent is typed as
    /// the owning RibbonBarTab. Application and Parent use 0xcc (204) and 0xcd (205).
    /// </summary>
    [ComImport]
    [Guid("4393D083-890C-4646-92B7-7310966CCF06"), DefaultMember("Item"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface RibbonBarGroups : IEnumerable
    {
        [DispId(0xcc)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xcc), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0xcd)]
        RibbonBarTab Parent
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0xcd), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0xc9)]
        int Count
        {
            [DispId(0xc9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// As in RibbonBarControls.Item, Index travels as a VARIANT, and the server defines how it
        /// is matched.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        RibbonBarGroup Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// Shares RibbonBarInsertMode with RibbonBarControls.Insert, so the same integer selects
        /// the same mode in both collections.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0xca), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        RibbonBarGroup Insert([In, MarshalAs(UnmanagedType.Struct)] object Item, [In, MarshalAs(UnmanagedType.Struct)] object AtItem, [In] RibbonBarInsertMode mode);
        [DispId(0xcb), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Item);
    }

    /// <summary>
    /// Used as the mode argument of both Insert methods. Values are sent as integers, so each
    /// number must stay as given.
    /// </summary>
    public enum RibbonBarInsertMode
    {
        seRibbonBarInsertCopy = 0,
        seRibbonBarInsertMove = 1,
        seRibbonBarInsertCreate = 2,
        seRibbonBarInsertCreateButton = 3,
        seRibbonBarInsertCreatePopup = 4,
        seRibbonBarInsertCreateSplitButtonPopup = 5
    }

    /// <summary>
    /// A tab sits between the bar and its groups: Parent returns the RibbonBarTabs collection
    /// holding it, and RibbonBarGroups lists its groups.
    /// </summary>
    [ComImport, Guid("88DF0957-6B0F-4755-8AF4-573D4C249145"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RibbonBarTab
    {
        [DispId(0x6b)]
        Application Application
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x6b), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(0x6c)]
        RibbonBarTabs Parent
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(0x6c), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        [DispId(100)]
        RibbonBarGroups RibbonBarGroups
        {
            [return: MarshalAs(UnmanagedType.Interface)]
            [DispId(100), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// Name is read-write here, as on groups and controls, while Id below has only a getter.
        /// </summary>
        [DispId(0x65)]
        string Name
        {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x65)]
            get;
            [param: In, MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x65)]
            set;
        }
        [DispId(0x66)]
        int Id
        {
            [DispId(0x66), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
        }
        /// <summary>
        /// As on groups and controls, the setter sends the new visibility to the server in the same
        /// dispatch call as the assignment.
        /// </summary>
        [DispId(0x67)]
        bool Visible
        {
            [DispId(0x67), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            get;
            [param: In]
            [DispId(0x67), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
            set;
        }
    }
}
