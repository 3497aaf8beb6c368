/*
 * Lists the states that a RoutingSlip reports through its Status property.
 */
namespace SolidEdgeFramework
{
    public enum RouteStatus
    {
        igInvalidSlip = 0,
        igNotYetRouted = 2,
        igRouteComplete = 1,
        igRouteInProgress = 3
    }
}
