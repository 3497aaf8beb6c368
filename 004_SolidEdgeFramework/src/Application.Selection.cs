namespace SolidEdgeFramework
{
    /// <summary>
    /// The selection of the active document, and the switch that holds recomputes back while a batch of edits is made.
    /// </summary>
    public partial interface Application
    {
        SelectSet ActiveSelectSet { get; }

        bool DelayCompute { get; set; }
    }
}
