/*
 * Lists the analysis states, with implicit values 0 for none, 1 for global and 2 for local.
 */
namespace SolidEdgeFramework
{
  public enum SeAnalysisStateType
  {
    seAnalysisStateNone,
    seAnalysisStateGlobal,
    seAnalysisStateLocal,
  }
}
