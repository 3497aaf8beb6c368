namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The command object as callers hold it: the command interface with its events.
    /// </summary>
    [Guid("4BE07799-028E-45D2-A4EC-D6288C12B1FA")]
    [ComImport, CoClass(typeof(CommandClass))]
    public interface Command : ISECommand, DISECommandEvents_Event
    {
    }
}
