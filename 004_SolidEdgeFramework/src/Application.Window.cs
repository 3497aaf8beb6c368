namespace SolidEdgeFramework
{
    /// <summary>
    /// The window the user works in.
    /// </summary>
    public partial interface Application
    {
        Window ActiveWindow { get; }
    }
}
