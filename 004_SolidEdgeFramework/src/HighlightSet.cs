namespace SolidEdgeFramework
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Objects drawn highlighted in one colour (a packed ARGB integer) until removed; Draw shows the change.
    /// </summary>
    [Guid("549B86D6-60BB-4891-89BC-EA4F65CD7FDA")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface HighlightSet
    {
        int Color { get; set; }

        void AddItem(object Dispatch);

        void RemoveAll();

        void Draw();
    }
}
