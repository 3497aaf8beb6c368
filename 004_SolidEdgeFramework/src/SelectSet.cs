namespace SolidEdgeFramework
{
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;

    /// <summary>
    /// What the user has selected in a document. Item is 1-based. Declared partial so that each program's
    /// members can be added in a file of their own.
    /// </summary>
    [Guid("C96B4E3A-8F81-4491-A9A5-5F03BA9E0724")]
    [DefaultMember("Item")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public partial interface SelectSet : IEnumerable
    {
        int Count { get; }

        object Item(object Index);

        void Add(object Dispatch);

        void RemoveAll();

        /// <summary>The display follows changes again only after ResumeDisplay and RefreshDisplay.</summary>
        void SuspendDisplay();

        void ResumeDisplay();

        void RefreshDisplay();
    }
}
