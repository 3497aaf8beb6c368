namespace SolidEdgeFramework
{
    /// <summary>
    /// Whether the window shows: a program hides a document's window while it edits the document.
    /// </summary>
    public partial interface Window
    {
        bool Visible { get; set; }
    }
}
