// Stand-in declarations of the CAD's constants, file-property statuses and design manager that 001 OpenSave
// uses: only the members its code names.
using System.Runtime.InteropServices;

namespace SolidEdgeConstants
{
    public enum FeatureStatusConstants
    {
        igFeatureOK = 1216476310,
        igFeatureFailed = 2,
        igFeatureWarned = 3,
    }

    public enum WeldmentLinkStatusConstants
    {
        seWeldmentLinkStatusOK = 1,
        seWeldmentLinkStatusBroken = 2,
    }

    /// <summary>A 2D view draws no model.</summary>
    public enum DrawingViewTypeConstants
    {
        igModelDrawingView = 1,
        ig2dDrawingView = 7,
    }

    /// <summary>The values of the project's own SolidEdgeFramework.ObjectType.</summary>
    public enum ObjectType
    {
        igDimension = SolidEdgeFramework.ObjectType.igDimension,
    }
}

namespace SolidEdgeFileProperties
{
    /// <summary>The values of the project's own SolidEdgeFramework.DocumentStatus.</summary>
    public enum Statuses
    {
        igStatusAvailable = SolidEdgeFramework.DocumentStatus.igStatusAvailable,
        igStatusInWork = SolidEdgeFramework.DocumentStatus.igStatusInWork,
        igStatusInReview = SolidEdgeFramework.DocumentStatus.igStatusInReview,
        igStatusReleased = SolidEdgeFramework.DocumentStatus.igStatusReleased,
        igStatusBaselined = SolidEdgeFramework.DocumentStatus.igStatusBaselined,
        igStatusObsolete = SolidEdgeFramework.DocumentStatus.igStatusObsolete,
    }
}

namespace DesignManager
{
    public enum ApplicationGlobalConstants
    {
        igCacheDefaultLocation = 1,
    }

    public interface Application
    {
        /// <summary>Checks the links of the listed documents of the ticked types; returns how many are broken.</summary>
        int FindBrokenLinks(object FileNames, [Optional] object ReportFile, bool Repair, bool Part, bool SheetMetal,
            bool Assembly, bool Draft, bool Weldment, bool Recursive, bool Silent);

        /// <summary>Lists the managed documents of the scopes (joined by ';') that match the filter; 0 on success.</summary>
        int SearchDocuments(bool IncludeBasicScope, string Scope, bool LatestOnly, ref object Documents, ref long DocumentCount,
            string Filter, ref object IndexArray, ref object FileNameArray, ref object NewNameArray, ref int FileNameCount);

        void GetGlobalParameter(ApplicationGlobalConstants Parameter, ref object Value);

        void Quit();
    }
}
