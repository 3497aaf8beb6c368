namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// A document's named view styles. Item takes a style name; AddFromFile copies the named style out of another document.
    /// </summary>
    [Guid("FDF547E6-B13E-443F-9402-51B3D7FC1BB2")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ViewStyles
    {
        ViewStyle Item(object Index);

        ViewStyle AddFromFile(string Filename, string ViewStyleName);
    }
}
