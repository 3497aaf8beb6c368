namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Base of ISECommandBarButton, which redeclares every control member itself.
    /// </summary>
    [Guid("D0949199-4126-4FBB-97AC-F0EA37AEB962")]
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface ISECommandBarControl
    {
    }
}
