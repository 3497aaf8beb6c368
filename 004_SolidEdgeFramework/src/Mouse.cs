namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The mouse of a command, reached through ISECommand.Mouse.
    /// </summary>
    [Guid("E4F408B2-2FBF-4FCD-8771-7B6197B52238")]
    [ComImport]
    public interface Mouse : ISEMouse
    {
    }
}
