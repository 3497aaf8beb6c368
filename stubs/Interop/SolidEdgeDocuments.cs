// Stand-in declarations of the CAD's document type libraries (part, assembly, draft) and of the
// constants they use: only the members the project's code calls, each part adding its own.
namespace SolidEdgeConstants
{
    /// <summary>The values of the project's own SolidEdgeFramework.DocumentTypeConstants.</summary>
    public enum DocumentTypeConstants
    {
        igPartDocument = SolidEdgeFramework.DocumentTypeConstants.igPartDocument,
        igDraftDocument = SolidEdgeFramework.DocumentTypeConstants.igDraftDocument,
        igAssemblyDocument = SolidEdgeFramework.DocumentTypeConstants.igAssemblyDocument,
        igSheetMetalDocument = SolidEdgeFramework.DocumentTypeConstants.igSheetMetalDocument,
        igUnknownDocument = SolidEdgeFramework.DocumentTypeConstants.igUnknownDocument,
        igWeldmentDocument = SolidEdgeFramework.DocumentTypeConstants.igWeldmentDocument,
    }
}

namespace SolidEdgePart
{
    public partial interface PartDocument { }
    public partial interface SheetMetalDocument { }
    public partial interface WeldmentDocument { }
}

namespace SolidEdgeAssembly
{
    public partial interface AssemblyDocument { }
}

namespace SolidEdgeDraft
{
    public partial interface DraftDocument { }
}
