/*
 * Names the data to fetch; its only member is 0.
 */
namespace SolidEdgeFramework
{
    public enum CookieDataToGet
    {
        GET_REVISION_RULE
    }
}
