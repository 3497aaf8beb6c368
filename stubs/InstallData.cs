// Stand-in for the CAD's install data server (ProgId "SolidEdge.InstallData"). The installation is the install folder
// (Application.InstallDir): its programs folder is Program/, whose version.txt holds "major.minor.servicepack.build";
// Preferences/Holes is the folder of hole definitions and hole databases.
using System.IO;
using System.Runtime.InteropServices;

namespace StandIn
{
    [ComVisible(true), ProgId("SolidEdge.InstallData")]
    public class InstallData : SEInstallDataLib.SEInstallData
    {
        private static string ProgramDir => Path.Combine(Application.InstallDir, "Program");

        private static string[] VersionParts => File.ReadAllText(Path.Combine(ProgramDir, "version.txt")).Trim().Split('.');

        /// <summary>The programs folder, ending in a separator as callers append names to it.</summary>
        public string GetInstalledPath() => ProgramDir + Path.DirectorySeparatorChar;
        public string GetVersion() => string.Join(".", VersionParts);
        public string GetMajorVersion() => VersionParts[0];
        public string GetMinorVersion() => VersionParts[1];
        public string GetServicePackVersion() => VersionParts[2];
        public string GetBuildNumber() => VersionParts[3];
    }
}
