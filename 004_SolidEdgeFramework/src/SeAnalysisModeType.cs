/*
 * Lists the display-analysis modes, numbered implicitly from 0. The three zebra-stripe modes are 1
 * to 3, curvature colour is 4 and draft angle is 5.
 */
namespace SolidEdgeFramework
{
  public enum SeAnalysisModeType
  {
    seAnalysisModeDefault,
    seAnalysisModeZebraStripeLinear,
    seAnalysisModeZebraStripeSpherical,
    seAnalysisModeZebraStripeReflection,
    seAnalysisModeCurvatureColor,
    seAnalysisModeDraftAngle,
  }
}
