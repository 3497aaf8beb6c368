namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Managed event view of DISECommandEvents; no caller hooks these events yet.
    /// </summary>
    [ComVisible(false)]
    public interface DISECommandEvents_Event
    {
    }
}
