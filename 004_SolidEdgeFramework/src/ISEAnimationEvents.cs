namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The vtable twin of DISEAnimationEvents: the same AnimationEvent, advised under its own GUID.
    /// </summary>
    [Guid("DD62F7DF-EEC6-42F5-A524-909ED6BCD83A"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation), ComImport]
    public interface ISEAnimationEvents : DISEAnimationEvents
    {
    }
}
