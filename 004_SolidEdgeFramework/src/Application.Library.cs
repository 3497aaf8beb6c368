namespace SolidEdgeFramework
{
    /// <summary>
    /// The running application's version ("major.minor.servicepack.build"), the environment of its active
    /// document, and the commands a program starts as a user would.
    /// </summary>
    public partial interface Application
    {
        string Version { get; }

        string ActiveEnvironment { get; }

        void StartCommand(SolidEdgeCommandConstants CommandID);
    }
}
