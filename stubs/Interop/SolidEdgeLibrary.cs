// Stand-in declarations: the part document, occurrence and preview members the library manager (013) calls.
namespace SolidEdgePart
{
    public partial interface PartDocument
    {
        SolidEdgeFramework.Variables Variables { get; }
        object Properties { get; }
        object Windows { get; }
        void Save();
        void EditProperties();
    }
}

namespace SolidEdgeAssembly
{
    public partial interface Occurrences
    {
        Occurrence AddByFilename(string OccurrenceFileName);
    }

    public partial interface Occurrence
    {
        void Replace(string NewOccurrenceFileName, bool ReplaceAll);
    }
}
