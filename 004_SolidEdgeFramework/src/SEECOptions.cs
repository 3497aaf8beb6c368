/*
 * Lists option identifiers numbered implicitly from 0, so SEEC_SearchLimit is 1.
 */
namespace SolidEdgeFramework
{
  public enum SEECOptions
  {
    SEEC_eUnknownOption,
    SEEC_SearchLimit,
  }
}
