namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// A document's variables. Query returns the list of the variables whose names fit the criteria; each
    /// holds its Value in the application's units.
    /// </summary>
    [Guid("C5FFD179-BAD0-4CB3-A36B-97A79B4697E5")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface Variables
    {
        int Count { get; }

        object Query(string Criteria);
    }
}
