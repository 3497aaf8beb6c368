/*
 * Declares the open-document collection as a dispatch interface whose Open and Add return untyped
 * objects that callers cast.
 */
namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The application's collection of open documents.
    /// </summary>
    [Guid("9A5D3336-3DED-4348-8513-6D5C07F6D765")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface Documents
    {
        int Count { get; }

        object Open(string Filename);

        /// <summary>
        /// TemplateDoc is optional, so it may be left out of the call.
        /// </summary>
        object Add(string progID, [Optional] object TemplateDoc);
    }
}
