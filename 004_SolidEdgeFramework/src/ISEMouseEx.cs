/*
 * Extends the mouse interface with a point-on-graphic query and an inter-document locate flag. The
 * runtime does not place an inherited COM interface's members into the derived vtable, so every
 * ISEMouse member is declared again here, in the same order and before the new members, to line up
 * the slots with the native interface. A caller holding ISEMouseEx calls through these redeclared
 * slots, while one holding ISEMouse uses the base declarations.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation), Guid("C3E5510F-72AA-11D3-A3E3-0004AC969A5D")]
    public interface ISEMouseEx : ISEMouse
    {
        /// <summary>
        /// These redeclarations hide the ISEMouse members with the same names. They must mirror the
        /// base list exactly, including each getter/setter pair, because the first slots of this
        /// vtable are the base interface's slots.
        /// </summary>
        [DispId(0x60010000)]
        int ScaleMode { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        [DispId(0x60010002)]
        bool EnabledMove { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] [param: In] set; }
        /// <summary>
        /// Return types and marshaling attributes here are copies of the base declarations.
        /// Changing one here, such as the IDispatch marshal on a window getter, affects only calls
        /// made through ISEMouseEx.
        /// </summary>
        [DispId(0x60010004)]
        object LastEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010005)]
        object LastUpEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010006)]
        object LastDownEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(0x60010007)]
        object LastMoveEventWindow { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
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
        /// Keep the X, Y, Z getter order of the base interface in every group. All three getters
        /// return double, so swapping two of them would still compile but would return the other
        /// axis.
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
        /// The DispId gaps that follow properties with setters repeat the base interface's
        /// numbering unchanged.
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
        [DispId(0x60010025)]
        int PauseLocate { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }

        /// <summary>
        /// The two locate-filter methods close the inherited block, and every member after them is
        /// new to this interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ClearLocateFilter();
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddToLocateFilter([In] int lFilter);
        /// <summary>
        /// PointOnGraphic returns its results through four out parameters instead of a return
        /// value: a flag, then X, Y and Z. Call it with variables, as in PointOnGraphic(out var
        /// flag, out var x, out var y, out var z). It has no DispId, so only its slot directly
        /// after AddToLocateFilter identifies it.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void PointOnGraphic(out int PointOnGraphicFlag, out double PointOnGraphic_X, out double PointOnGraphic_Y, out double PointOnGraphic_Z);

        /// <summary>
        /// The DispId 0x60020001 lies outside the 0x6001xxxx range used by the inherited members.
        /// Under this binding the property is found by its getter and setter slots directly after
        /// PointOnGraphic.
        /// </summary>
        [DispId(0x60020001)]
        bool InterDocumentLocate { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }
}
