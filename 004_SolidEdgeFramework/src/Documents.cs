namespace SolidEdgeFramework
{
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The application's collection of open documents. Item is 1-based and also takes a document name.
    /// </summary>
    [Guid("9A5D3336-3DED-4348-8513-6D5C07F6D765")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface Documents : IEnumerable
    {
        int Count { get; }

        object Item(object Index);

        object Open(string Filename);

        object Add(string progID, [Optional] object TemplateDoc);
    }
}
