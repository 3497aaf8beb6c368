/*
 * Lists server-type codes: 0 marks a server that is not of this kind, and 1 to 5 number its
 * versions.
 */
namespace SolidEdgeFramework
{
    public enum SPServerType
    {
        SERVER_TYPE_NOT_SHAREPOINT = 0,
        SHAREPOINT_V1_SERVER = 1,
        SHAREPOINT_V2_SERVER = 2,
        SHAREPOINT_V3_SERVER = 3,
        SHAREPOINT_V4_SERVER = 4,
        SHAREPOINT_V5_SERVER = 5
    }
}
