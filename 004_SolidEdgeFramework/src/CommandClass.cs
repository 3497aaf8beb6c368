/*
 * Declares a COM-imported, creatable coclass whose extern members have no managed bodies; the
 * runtime forwards each call to the underlying COM object. The class implements several command
 * interfaces at once, and ComSourceInterfaces names two event source interfaces, so handlers
 * attached through the *_Event interfaces are hooked to the object's events. Start is public and
 * is also bound explicitly to ISECommand. The other ISECommand members are explicit only, so a
 * caller must cast to ISECommand to read Mouse or Window or to set Done.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("3B77DE42-6B3E-11D1-919E-08003601BE21"), ComSourceInterfaces("SolidEdgeFramework.DISECommandEvents\0SolidEdgeFramework.ISECommandEvents\0\0"), ComImport]
    public partial class CommandClass : DISECommand, ISECommand, SolidEdgeFramework.Command, DISECommandEvents_Event, ISECommandEvents_Event
    {
        [DispId(0x60010008), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Start();
        extern Mouse ISECommand.Mouse { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// Window is marshaled as a bare IUnknown, so the caller receives an untyped object and
        /// must cast it before use.
        /// </summary>
        extern object ISECommand.Window { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.IUnknown)] get; }
        extern bool ISECommand.Done { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [param: In] set; }
        extern int ISECommand.OnEditOwnerChange { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [param: In] set; }
        extern int ISECommand.OnEnvironmentChange { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [param: In] set; }
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void ISECommand.Start();
    }
}
