/*
 * Delegate for AnimationEvent; receives the event kind and frame number.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEAnimationEvents_AnimationEventEventHandler([In] AnimationEventConstants AnimationEventType, [In] int nFrame);
}
