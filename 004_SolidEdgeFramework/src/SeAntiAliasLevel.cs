/*
 * None takes 0 implicitly, while Low, Medium and High are set explicitly to 2, 4 and 8.
 */
namespace SolidEdgeFramework
{
  public enum SeAntiAliasLevel
  {
    seAntiAliasLevelNone,
    seAntiAliasLevelLow = 2,
    seAntiAliasLevelMedium = 4,
    seAntiAliasLevelHigh = 8,
  }
}
