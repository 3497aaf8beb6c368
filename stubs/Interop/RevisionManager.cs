// Stand-in declarations of the CAD's Revision Manager type library: only the members the project's code calls.
namespace RevisionManager
{
    public partial interface Application
    {
        Document Open(string Filename);
    }

    public partial interface Document
    {
        string FullName { get; }
        LinkedDocuments LinkedDocuments { get; }
    }

    public partial interface LinkedDocuments
    {
        int Count { get; }

        /// <summary>1-based; also the default member (LinkedDocuments(i)).</summary>
        Document this[int Index] { get; }
    }
}
