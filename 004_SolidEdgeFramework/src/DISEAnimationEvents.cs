/*
 * Declares a dispatch event interface with one callback at DispId 1. The callback passes an
 * AnimationEventConstants value and a frame number, nFrame, both as inputs only.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("8E4CA55F-2065-4590-B55B-EB804743568F"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType(TypeLibTypeFlags.FDispatchable), ComImport]
    public interface DISEAnimationEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1)]
        void AnimationEvent([In] AnimationEventConstants AnimationEventType, [In] int nFrame);
    }
}
