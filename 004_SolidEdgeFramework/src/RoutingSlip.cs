/*
 * Declares the dispatch interface of a routing slip. It carries the subject, message, recipients
 * and delivery style, together with status and approval flags. Recipients can be set all at once
 * through the write-only Recipients property or added one at a time with AddRecipient. Route
 * performs the send, while Status and HasRouted report progress. Reset is a separate call that
 * takes no arguments.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport,
     Guid("C50DF910-29AB-11CE-BF0E-08003601C1BE"),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch),
     TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface RoutingSlip
    {
        [DispId(1)]
        string Subject { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)] set; }

        [DispId(2)]
        bool ReturnWhenDone { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(2)] set; }

        [DispId(3)]
        string Message { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] set; }

        /// <summary>
        /// Recipients is write-only, so the value cannot be read back through this interface. It
        /// crosses as a VARIANT, and the COM object decides which shapes it accepts.
        /// </summary>
        [DispId(4)]
        object Recipients { [param: In, MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(4)] set; }

        /// <summary>
        /// Delivery takes a RouteType value, where 0 is one-after-another and 1 is all-at-once.
        /// </summary>
        [DispId(5)]
        RouteType Delivery { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(5)] set; }

        [DispId(6)]
        RouteStatus Status { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(6)] get; }

        [DispId(11)]
        bool HasRouted { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)] get; }

        /// <summary>
        /// bsRecip is marshalled as a BSTR, and a null string goes across as a null BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(7)]
        void AddRecipient([In, MarshalAs(UnmanagedType.BStr)] string bsRecip);

        /// <summary>
        /// GetRouteInfo returns only a bool and has no out parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(8)]
        bool GetRouteInfo();

        /// <summary>
        /// ConfirmRoute is Optional. When a C# caller leaves it out, the compiler passes
        /// Type.Missing, which reaches the COM object as a missing-argument VARIANT, and the
        /// default is left to that object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(10)]
        void Route([In, Optional, MarshalAs(UnmanagedType.Struct)] object ConfirmRoute);

        /// <summary>
        /// Application and Parent come back as late-bound IDispatch objects typed object, unlike
        /// the typed Application on the ribbon interfaces. Callers therefore have to cast the
        /// result or use dynamic.
        /// </summary>
        [DispId(13)]
        object Application { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(12)]
        object Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(12)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(14)]
        bool TrackStatus { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)] get; [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)] set; }

        /// <summary>
        /// AskForApproval and Approve list the setter before the getter. Order does not matter
        /// here, because each accessor names its own dispatch ID.
        /// </summary>
        [DispId(0x10)]
        bool AskForApproval { [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)] set; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x10)] get; }

        [DispId(0x11)]
        bool Approve { [param: In] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)] set; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11)] get; }

        /// <summary>
        /// Approved is read-only and is separate from the writable Approve.
        /// </summary>
        [DispId(0x12)]
        bool Approved { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x12)] get; }

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)]
        void Reset();

        /// <summary>
        /// AttributeSets is returned as a late-bound IDispatch object typed object.
        /// </summary>
        [DispId(0xfff9)]
        object AttributeSets { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xfff9)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        /// <summary>
        /// C# exposes this member as an indexer. IndexerName gives it the name
        /// IsAttributeSetPresent for reflection and for other .NET languages. The getter takes a
        /// BSTR name and returns a bool.
        /// </summary>
        [IndexerName("IsAttributeSetPresent"), DispId(0xfffc)]
        bool this[[In, MarshalAs(UnmanagedType.BStr)] string Name] { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xfffc)] get; }
    }
}
