// Stand-in declarations of the CAD's assembly type library (occurrences, 3D relations) and the constants
// they use: only the members the project's code calls, each part adding its own.
using System.Collections;
using System.Reflection;

namespace SolidEdgeConstants
{
    public enum Relation3dStatusConstants
    {
        igRelation3dStatusSolved = 1,
        igRelation3dStatusUnsolved = 2,
    }

    /// <summary>The detailed status of a relation; a solved or unsolved relation answers with the Relation3dStatusConstants value.</summary>
    public enum Relation3dDetailedStatusConstants
    {
        igRelation3dDetailedStatusSuppressed = 3,
        igRelation3dDetailedStatusUnsatisfied = 4,
        igRelation3dDetailedStatusMissingGeometry = 5,
        igRelation3dDetailedStatusBetweenSetMembers = 6,
        igRelation3dDetailedStatusBetweenFixed = 7,
        igRelation3dDetailedStatusUnknown = 8,
    }

    /// <summary>The values of the project's own SolidEdgeFramework.AttributeTypeConstants.</summary>
    public enum AttributeTypeConstants
    {
        seStringANSI = SolidEdgeFramework.AttributeTypeConstants.seStringANSI,
    }
}

namespace SolidEdgeAssembly
{
    public partial interface AssemblyDocument
    {
        Occurrences Occurrences { get; }
        Relations3d Relations3d { get; }
        SolidEdgeFramework.HighlightSets HighlightSets { get; }
    }

    /// <summary>Item is 1-based and also takes an occurrence name.</summary>
    [DefaultMember("Item")]
    public partial interface Occurrences : IEnumerable
    {
        int Count { get; }
        Occurrence Item(object Index);
    }

    public partial interface Occurrence
    {
        string Name { get; }
        object OccurrenceDocument { get; }
        bool Subassembly { get; }
    }

    /// <summary>Item is 1-based.</summary>
    [DefaultMember("Item")]
    public partial interface Relations3d : IEnumerable
    {
        int Count { get; }
        object Item(object Index);
    }

    public partial interface RigidSetRelation3d
    {
        object Occurrences { get; }
    }

    public partial interface CamFollowerRelation3d
    {
        object Occurrence1 { get; }
        object Occurrence2 { get; }
    }

    public partial interface PathRelation3d
    {
        object Occurrence1 { get; }
        object Occurrence2 { get; }
    }
}
