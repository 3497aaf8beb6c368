namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The application object every program attaches to; its members are added as the programs call them.
    /// </summary>
    [Guid("8B1B0BD0-89A1-4001-94DF-300A604F037E")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Application
    {
    }
}
