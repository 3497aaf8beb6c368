namespace SolidEdgeFramework
{
    using System.Reflection;
    using System.Runtime.InteropServices;

    /// <summary>
    /// A document's highlight sets. Item is 1-based.
    /// </summary>
    [Guid("8647C197-03F5-409B-9C0C-E4E1ABA30CDC")]
    [DefaultMember("Item")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface HighlightSets
    {
        int Count { get; }

        HighlightSet Item(object Index);

        HighlightSet Add();
    }
}
