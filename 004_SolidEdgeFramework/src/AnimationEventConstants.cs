/*
 * Names three animation events with the codes 1 to 3; no member is 0.
 */
namespace SolidEdgeFramework
{
    public enum AnimationEventConstants
    {
        AfterTimelineFrameUpdate = 1,
        BeforeDragComponentFrameUpdate = 2,
        AfterDragComponentFrameUpdate = 3,
    }
}
