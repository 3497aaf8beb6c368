/*
 * Lists two integer codes, 0 and 1, for surface area sensor selection.
 */
namespace SolidEdgeFramework
{
    public enum SurfaceAreaSensorSelectionTypeConstants
    {
        seSurfaceAreaSensorSelectFace = 0,
        seSurfaceAreaSensorSelectFaceChain = 1
    }
}
