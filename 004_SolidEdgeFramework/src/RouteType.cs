/*
 * Lists the values for RoutingSlip.Delivery: one-after-another is 0 and all-at-once is 1.
 */
namespace SolidEdgeFramework
{
    public enum RouteType
    {
        igAllAtOnce = 1,
        igOneAfterAnother = 0
    }
}
