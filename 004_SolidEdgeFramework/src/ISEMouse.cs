/*
 * Declares the managed binding for the application's mouse object. Through it a caller reads the
 * button, shift code, X/Y/Z position and window of recent mouse events, and sets the modes that
 * control how events are reported and located. Each get or set is a call into the native object by
 * vtable slot, so the interface keeps no state of its own: every read returns what the native side
 * last recorded. The locate filter is changed only through the two methods at the end, and those
 * methods carry no DispId.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM interop view of the application's mouse object. InterfaceType(1) marks it as an IUnknown-based
    /// interface, so members are called through the vtable in declaration order. Moving, inserting
    /// or removing a member shifts every later slot and breaks calls into the native object.
    /// </summary>
    [ComImport]
    [Guid("F3484608-2AF7-11D1-BA2F-080036230602"), TypeLibType(TypeLibTypeFlags.FOleAutomation), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface ISEMouse
    {
        /// <summary>
        /// ScaleMode has both a getter and a setter, which take two consecutive vtable slots with
        /// the getter first. Count each read/write property as two positions when checking the slot
        /// order.
        /// </summary>
        [DispId(0x60010000)]
        int ScaleMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        /// <summary>
        /// After each property that has a setter, the next DispId skips one value, as here where
        /// 0x60010000 moves on to 0x60010002. Getter-only properties advance by one, as
        /// LastEventWindow through LastMoveEventButton show.
        /// </summary>
        [DispId(0x60010002)]
        bool EnabledMove { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        /// <summary>
        /// Each of the four window getters returns the native window as an IDispatch object. The
        /// marshaler wraps that object in a runtime callable wrapper, so a caller either uses it
        /// late-bound or casts it to a known interface.
        /// </summary>
        [DispId(0x60010004)]
        object LastEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010005)]
        object LastUpEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010006)]
        object LastDownEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010007)]
        object LastMoveEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        /// <summary>
        /// Shift, button, X, Y and Z are each read in four forms: last event, last up, last down
        /// and last move. Each form is a separate getter with no setter.
        /// </summary>
        [DispId(0x60010008)]
        short LastEventShift { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010009)]
        short LastUpEventShift { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000a)]
        short LastDownEventShift { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000b)]
        short LastMoveEventShift { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000c)]
        short LastEventButton { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000d)]
        short LastUpEventButton { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000e)]
        short LastDownEventButton { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001000f)]
        short LastMoveEventButton { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Coordinates are doubles read one axis per getter, so getting a full X/Y/Z position takes
        /// three separate native calls.
        /// </summary>
        [DispId(0x60010010)]
        double LastEventX { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010011)]
        double LastEventY { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010012)]
        double LastEventZ { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010013)]
        double LastUpEventX { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010014)]
        double LastUpEventY { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010015)]
        double LastUpEventZ { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010016)]
        double LastDownEventX { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010017)]
        double LastDownEventY { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010018)]
        double LastDownEventZ { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x60010019)]
        double LastMoveEventX { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001001a)]
        double LastMoveEventY { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001001b)]
        double LastMoveEventZ { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// WindowTypes is read/write. In keeping with the DispId spacing above, 0x6001001d is
        /// skipped after it, and the next skips are 0x60010020, 0x60010022 and 0x60010024.
        /// </summary>
        [DispId(0x6001001c)]
        int WindowTypes { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x6001001e)]
        int LastEventType { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0x6001001f)]
        bool EnabledDrag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x60010021)]
        int LocateMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x60010023)]
        int DynamicsMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        /// <summary>
        /// PauseLocate is the last property. The slot of its setter is followed directly by the
        /// slot of ClearLocateFilter.
        /// </summary>
        [DispId(0x60010025)]
        int PauseLocate { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// Neither locate-filter method has a DispId. Under the IUnknown binding each is reached
        /// only by its position after the PauseLocate setter.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ClearLocateFilter();
        /// <summary>
        /// AddToLocateFilter passes one int per call, so adding several filter values takes one
        /// call for each value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddToLocateFilter([In] int lFilter);
    }
}
