/*
 * Delegate for BeforeEnvironmentDeactivate; theEnvironment arrives as an untyped IDispatch object.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void DISEApplicationEvents_BeforeEnvironmentDeactivateEventHandler([In, MarshalAs(UnmanagedType.IDispatch)] object theEnvironment);
}
