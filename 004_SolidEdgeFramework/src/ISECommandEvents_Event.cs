namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Managed event view of the vtable-bound command events; no caller hooks these events yet.
    /// </summary>
    [ComVisible(false)]
    public interface ISECommandEvents_Event
    {
    }
}
