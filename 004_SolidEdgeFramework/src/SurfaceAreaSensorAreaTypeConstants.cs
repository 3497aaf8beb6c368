/*
 * Lists two integer codes, 0 and 1, for a surface area sensor's area type.
 */
namespace SolidEdgeFramework
{
    public enum SurfaceAreaSensorAreaTypeConstants
    {
        seSurfaceAreaSensorAreaTypeNeg = 0,
        seSurfaceAreaSensorAreaTypePos = 1
    }
}
