namespace SolidEdgeFramework
{
    /// <summary>
    /// The file dialog events as .NET events: a handler names the file a command works on instead of the dialog.
    /// </summary>
    public interface ISEFileUIEvents_Event
    {
        event DISEFileUIEvents_OnPlacePartUIEventHandler OnPlacePartUI;
    }
}
