namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// A window showing a document. Declared partial so that each program's members can be added in a file of their own.
    /// </summary>
    [Guid("87C86C85-D9B9-4CA5-AF89-561D2239AB25")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface Window
    {
        View View { get; }

        int Width { get; }

        int Height { get; }
    }
}
