namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The add-in instance handed to ISolidEdgeAddIn.OnConnection.
    /// </summary>
    [Guid("FF1CF1CB-0C9A-4622-BCE9-7DBBA2BC4E4B")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface AddIn
    {
    }
}
