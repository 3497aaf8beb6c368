// Stand-in declaration of the CAD's install data type library (SEInstallDataLib), with the members callers use.
namespace SEInstallDataLib
{
    public partial interface SEInstallData
    {
        string GetInstalledPath();
        string GetVersion();
        string GetMajorVersion();
        string GetMinorVersion();
        string GetServicePackVersion();
        string GetBuildNumber();
    }
}
