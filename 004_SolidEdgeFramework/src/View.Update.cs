namespace SolidEdgeFramework
{
    /// <summary>
    /// Redrawing the view after a batch of edits.
    /// </summary>
    public partial interface View
    {
        void Update();
    }
}
