// Stand-in for the CAD's view redraw (View.Update): nothing is drawn here, so it has nothing to do.
namespace StandIn
{
    public partial class View
    {
        public void Update() { }
    }
}
