namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The application object every program attaches to; its members are the ones the programs call.
    /// Declared partial so that each program's members can be added in a file of their own.
    /// </summary>
    [Guid("8B1B0BD0-89A1-4001-94DF-300A604F037E")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface Application
    {
        Documents Documents { get; }

        /// <summary>Returned as a bare object; callers cast it to the document type they expect.</summary>
        object ActiveDocument { get; }

        bool Visible { get; set; }

        bool DisplayAlerts { get; set; }

        void Quit();
    }
}
