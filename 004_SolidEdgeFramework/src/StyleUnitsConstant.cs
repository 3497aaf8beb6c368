/*
 * Defines three style-unit codes whose fixed integer values, 11 to 13, cross the COM boundary.
 */
namespace SolidEdgeFramework
{
    public enum StyleUnitsConstant
    {
        DESIGN_STYLEUNITS = 12,
        PAPER_STYLEUNITS = 11,
        VIEW_STYLEUNITS = 13
    }
}
