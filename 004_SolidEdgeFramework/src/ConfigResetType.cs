/*
 * Selects a configuration reset scope; values go over unchanged.
 */
namespace SolidEdgeFramework
{
    public enum ConfigResetType
    {
        seResetAll = -1801520595,
        seResetGroup = -1957181463
    }
}
