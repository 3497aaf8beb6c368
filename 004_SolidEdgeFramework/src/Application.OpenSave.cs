namespace SolidEdgeFramework
{
    /// <summary>
    /// Bringing the application to the front, and the registry key under which it keeps its options.
    /// </summary>
    public partial interface Application
    {
        void Activate();

        string RegistryPath { get; }
    }
}
