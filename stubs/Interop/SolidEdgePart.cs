// Stand-in declarations of the CAD's part and geometry type libraries (models, copied parts, reference planes,
// body faces and edges) and the constants 005 and 006 use: only the members the project's code calls.
using System.Collections;
using System.Reflection;
using System.Runtime.InteropServices;

namespace SolidEdgeConstants
{
    /// <summary>Numbered as the project's own copy in 016 numbers them.</summary>
    public enum UnitTypeConstants
    {
        igUnitDistance = 1,
        igUnitMass = 3,
    }

    public enum FeatureTopologyQueryTypeConstants
    {
        igQueryAll = 1,
        igQueryPlane = 2,
    }

    public enum GNTTypePropertyConstants
    {
        GNTTypeLine = 1,
        GNTTypeCircle = 2,
        GNTTypeEllipse = 3,
        GNTTypeBsplineCurve = 4,
    }
}

namespace SolidEdgePart
{
    public partial interface PartDocument
    {
        object Models { get; }
        RefPlanes RefPlanes { get; }
        void Close([Optional] object SaveChanges);
    }

    public partial interface Model
    {
        object CopiedParts { get; }
        object Body { get; }
    }

    /// <summary>Item is 1-based.</summary>
    [DefaultMember("Item")]
    public partial interface RefPlanes : IEnumerable
    {
        int Count { get; }
        object Item(object Index);
    }
}

namespace SolidEdgeGeometry
{
    [DefaultMember("Item")]
    public partial interface Faces : IEnumerable
    {
        int Count { get; }
        Face Item(int Index);
    }

    public partial interface Face
    {
        Edges Edges { get; }
        void GetParamRange(ref double[] MinParam, ref double[] MaxParam);
        void GetNormal(int NumParams, ref double[] Params, ref double[] Normals);
    }

    [DefaultMember("Item")]
    public partial interface Edges : IEnumerable
    {
        int Count { get; }
        Edge Item(int Index);
    }

    public partial interface Edge
    {
        int ID { get; }
        object Geometry { get; }
        object StartVertex { get; }
        object EndVertex { get; }
        bool IsClosed { get; }
        void GetFaces(ref int NumFaces, ref object[] Faces);
        void GetEndPoints(ref double[] StartPoint, ref double[] EndPoint);
        void GetParamExtents(ref double MinParam, ref double MaxParam);
        void GetPointAtParam(int NumParams, ref double[] Params, ref double[] Points);
        void GetStrokeData(double Tolerance, ref int StrokeCount, ref double[] Points, ref double[] Params);
    }
}
