/*
 * Lists config file kinds; the value reaches the server unchanged.
 */
namespace SolidEdgeFramework
{
    public enum ConfigForForeignFileType
    {
        seAutoCADConfigFile = 1067709598
    }
}
