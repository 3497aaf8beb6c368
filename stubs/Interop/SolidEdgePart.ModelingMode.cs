// Stand-in declaration of the part type library's modeling modes (numbered as 016's own copy numbers them).
namespace SolidEdgePart
{
    public enum ModelingModeConstants
    {
        seModelingModeSynchronous = 1,
        seModelingModeOrdered = 2,
    }
}
