/*
 * Declares a managed view of a COM automation object, so .NET code can read and set its properties
 * and call its methods. The interface is marked InterfaceIsIDispatch, so each call goes through
 * IDispatch.Invoke using the DispId on the member, not the order of members in the interface.
 * Members can therefore be reordered, but every DispId must match the one the server expects.
 * Strings cross as BSTRs, and properties that declare only a getter cannot be assigned through
 * this view. Because of ComImport, the runtime supplies the implementation and no managed code
 * here runs.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The Guid must equal the interface ID the COM server registers, because casting a
    /// runtime-callable wrapper to this type depends on that match.
    /// </summary>
    [ComImport, Guid("1D3DA505-9BFF-11D1-BA96-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CommandBarButton
    {
        /// <summary>
        /// Comes back as an IDispatch pointer wrapped in an object, so callers must cast it or use
        /// late binding to reach its members.
        /// </summary>
        [DispId(0x10000001)]
        object Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10000001)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(0x10000002)]
        bool BeginGroup { [DispId(0x10000002)] get; [param: In] [DispId(0x10000002)] set; }

        /// <summary>
        /// No setter is declared, so assigning this property from C# is a compile error; the same
        /// holds for every getter-only member below.
        /// </summary>
        [DispId(0x10000003)]
        bool BuiltIn { [DispId(0x10000003)] get; }

        [DispId(0x10000004)]
        bool BuiltInFace { [DispId(0x10000004)] get; [DispId(0x10000004)] [param: In] set; }

        [DispId(0x10000005)]
        string Caption { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x10000005)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x10000005)] set; }

        [DispId(0x10000006)]
        string DescriptionText { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x10000006)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x10000006)] set; }

        [DispId(0x10000007)]
        bool Enabled { [DispId(0x10000007)] get; [param: In] [DispId(0x10000007)] set; }

        [DispId(0x10000008)]
        int FaceId { [DispId(0x10000008)] get; [param: In] [DispId(0x10000008)] set; }

        [DispId(0x10000009)]
        int Height { [DispId(0x10000009)] get; }

        [DispId(0x1000000a)]
        int HelpContextId { [DispId(0x1000000a)] get; [param: In] [DispId(0x1000000a)] set; }

        [DispId(0x1000000b)]
        string HelpFile { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x1000000b)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x1000000b)] set; }

        [DispId(0x1000000c)]
        int Id { [DispId(0x1000000c)] get; }

        [DispId(0x1000000d)]
        int Index { [DispId(0x1000000d)] get; }

        [DispId(0x1000000e)]
        int Left { [DispId(0x1000000e)] get; }

        [DispId(0x1000000f)]
        string OnAction { [DispId(0x1000000f)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0x1000000f)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(0x10000010)]
        string ParameterText { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x10000010)] get; [DispId(0x10000010)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        /// <summary>
        /// Marshaled as an interface pointer and exposed as the CommandBar interface type rather
        /// than as a plain object.
        /// </summary>
        [DispId(0x10000011)]
        CommandBar Parent { [DispId(0x10000011)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        [DispId(0x10000012)]
        string ShortcutText { [DispId(0x10000012)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(0x10000012)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }

        [DispId(0x10000013)]
        string Tag { [DispId(0x10000013)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x10000013)] set; }

        [DispId(0x10000014)]
        string TooltipText { [return: MarshalAs(UnmanagedType.BStr)] [DispId(0x10000014)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [DispId(0x10000014)] set; }

        [DispId(0x10000015)]
        int Top { [DispId(0x10000015)] get; }

        [DispId(0x10000016)]
        SeControlType Type { [DispId(0x10000016)] get; }

        [DispId(0x10000017)]
        bool Visible { [DispId(0x10000017)] get; [DispId(0x10000017)] [param: In] set; }

        [DispId(0x10000018)]
        int Width { [DispId(0x10000018)] get; }

        /// <summary>
        /// Temporary is marshaled as a VARIANT, and the Optional attribute lets C# callers leave it
        /// out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10000019)]
        void Delete([In, Optional, MarshalAs(UnmanagedType.Struct)] object Temporary);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1000001a)]
        void Execute();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1000001b)]
        void Help();

        /// <summary>
        /// Face is passed as a BSTR, and how it is interpreted is left entirely to the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x1000001c)]
        void LoadFace([MarshalAs(UnmanagedType.BStr)] string Face);

        /// <summary>
        /// Returned as a raw IUnknown, so callers must QueryInterface or cast it to a specific
        /// interface before they can use it.
        /// </summary>
        [DispId(0x10030002)]
        object CommandBarButtonEvents { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10030002)] [return: MarshalAs(UnmanagedType.IUnknown)] get; }

        /// <summary>
        /// State and Style hold enum values, which cross the COM boundary as the enum's underlying
        /// integer type.
        /// </summary>
        [DispId(0x10030006)]
        SeButtonState State { [DispId(0x10030006)] get; [DispId(0x10030006)] [param: In] set; }

        [DispId(0x10030007)]
        SeButtonStyle Style { [DispId(0x10030007)] get; [DispId(0x10030007)] [param: In] set; }
    }
}
