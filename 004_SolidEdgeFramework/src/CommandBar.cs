/*
 * Declares a COM dispatch interface for a command bar. Its properties expose position, size,
 * visibility, naming and controls, and its methods delete or reset the bar, search its controls
 * and show it as a popup. FNonExtensible means the dispatch object offers only the members
 * declared here, so no new names can be added at run time. Parent returns an Environment object,
 * and Controls returns a CommandBarControls object.
 */
namespace SolidEdgeFramework {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("1D3DA502-9BFF-11D1-BA96-080036230602")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)]
    public interface CommandBar {

        /// <summary>
        /// Application comes back as a plain IDispatch, so it is an untyped object rather than an
        /// Application interface.
        /// </summary>
        [DispId(1)]
        object Application {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// BuiltIn has no setter and can only be read, as can Index, Name and Type.
        /// </summary>
        [DispId(2)]
        bool BuiltIn {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(2)]
            get;
        }

        [DispId(3)]
        CommandBarControls Controls {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(3)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        [DispId(4)]
        bool Enabled {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(4)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(4)]
            [param: In()]
            set;
        }

        /// <summary>
        /// Height, Left, Top and Width are plain integers with getters and setters. Each setter is
        /// a separate dispatch call, so moving and resizing the bar can take up to four round
        /// trips.
        /// </summary>
        [DispId(5)]
        int Height {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(5)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(5)]
            [param: In()]
            set;
        }

        [DispId(6)]
        int Index {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(6)]
            get;
        }

        [DispId(7)]
        int Left {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(7)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(7)]
            [param: In()]
            set;
        }

        [DispId(8)]
        string Name {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(8)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        /// <summary>
        /// NameLocal has a setter while Name does not, so only NameLocal can be assigned through
        /// this interface.
        /// </summary>
        [DispId(9)]
        string NameLocal {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(9)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(9)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }

        /// <summary>
        /// Parent is typed as Environment and marshaled as an interface, unlike Application, which
        /// is an untyped IDispatch.
        /// </summary>
        [DispId(10)]
        Environment Parent {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(10)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// Position uses the SeBarPosition enum and can be set, while Type uses SeBarType and is
        /// read-only.
        /// </summary>
        [DispId(11)]
        SeBarPosition Position {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(11)]
            get;
            [DispId(11)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }

        [DispId(12)]
        int Top {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(12)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(12)]
            [param: In()]
            set;
        }

        [DispId(13)]
        SeBarType Type {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(13)]
            get;
        }

        [DispId(14)]
        bool Visible {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(14)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(14)]
            [param: In()]
            set;
        }

        [DispId(15)]
        int Width {
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [DispId(15)]
            get;
            [DispId(15)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }

        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Delete();

        /// <summary>
        /// All five criteria are optional VARIANTs, so any subset may be passed. The result is
        /// typed as a single CommandBarControl, not a collection.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(17)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandBarControl FindControl([In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Type, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Id, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Tag, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Visible, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Recursive);

        [DispId(18)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Reset();

        /// <summary>
        /// x and y are optional VARIANTs, so ShowPopup can be called with neither coordinate, one,
        /// or both.
        /// </summary>
        [DispId(19)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void ShowPopup([In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object x, [In()] [MarshalAs(UnmanagedType.Struct)] [Optional()] object y);
    }
}
