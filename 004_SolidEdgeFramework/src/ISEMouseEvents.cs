/*
 * Describes six mouse notifications as a COM interface: down, up, move, click, double click and
 * drag. A delegate type with a matching signature is declared for each one. Every notification
 * carries the button and shift codes, an X/Y/Z position as doubles, the window as an IDispatch
 * object, a key-point type, and a graphic as a second IDispatch object. The drag notification also
 * has a DragState short placed before the key-point type.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The delegates are ComVisible(false), so they are not exported to COM. Each delegate has the
    /// same parameter list as the interface method of the same name, so a handler of that type can
    /// be called with exactly the arguments that method receives.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseClickEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseDblClickEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseDownEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    /// <summary>
    /// The drag handler differs from the other five because DragState sits between pWindowDispatch
    /// and lKeyPointType. Every argument after the window is therefore one position later than in
    /// the other handlers.
    /// </summary>
    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseDragEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] short DragState, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseMoveEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    [ComVisible(false)]
    public delegate void ISEMouseEvents_MouseUpEventHandler([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    /// <summary>
    /// The delegates can be declared in any order, but the interface cannot. The order MouseDown,
    /// MouseUp, MouseMove, MouseClick, MouseDblClick, MouseDrag is the vtable order, so sorting
    /// these methods to match the delegates would send each call to the wrong method.
    /// </summary>
    [Guid("19466B48-2A10-11D1-BA2E-080036230602"), ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface ISEMouseEvents
    {
        /// <summary>
        /// The window and graphic arguments arrive as runtime callable wrappers around the native
        /// objects. A handler that keeps either wrapper holds a reference to the native object
        /// until the wrapper is released or collected.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseDown([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseUp([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseMove([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseClick([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseDblClick([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
        /// <summary>
        /// MouseDrag takes nine arguments where the other methods take eight. Keeping it last means
        /// its position is the only slot affected if its signature changes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void MouseDrag([In] short sButton, [In] short sShift, [In] double dX, [In] double dY, [In] double dZ, [In, MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, [In] short DragState, [In] int lKeyPointType, [In, MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);
    }
}
