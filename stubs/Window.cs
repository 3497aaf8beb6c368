// Stand-in for the CAD's windows, views and application events. Each open document shows in one window with one
// view; the active document's window is the ActiveWindow. A document may give its window's size in pixels:
//   <window width="1280" height="800" />     (else 1024 x 768)
// The application raises ISEApplicationEvents (IConnectionPointContainer/Advise): BeforeWindowDeactivate,
// AfterActiveDocumentChange and AfterWindowActivate when another document becomes active, BeforeDocumentClose
// before a document closes, BeforeQuit before the application quits.
using System;
using System.Runtime.InteropServices.ComTypes;
using SolidEdgeFramework;

namespace StandIn
{
    public partial class Application : IConnectionPointContainer
    {
        internal readonly ConnectionPoints ApplicationEvents = new ConnectionPoints().Add<ISEApplicationEvents>();

        public SolidEdgeFramework.Window ActiveWindow => ((Documents)Documents).Active?.Window;

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) => ApplicationEvents.FindConnectionPoint(ref riid, out ppCP);

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => ApplicationEvents.EnumConnectionPoints(out ppEnum);

        internal void ActiveDocumentChanged(Document before, Document now)
        {
            if (before != null) ApplicationEvents.Raise<ISEApplicationEvents>(s => s.BeforeWindowDeactivate(before.Window));
            ApplicationEvents.Raise<ISEApplicationEvents>(s => s.AfterActiveDocumentChange(now));
            if (now != null) ApplicationEvents.Raise<ISEApplicationEvents>(s => s.AfterWindowActivate(now.Window));
        }

        internal void DocumentClosing(Document doc) => ApplicationEvents.Raise<ISEApplicationEvents>(s => s.BeforeDocumentClose(doc));

        internal void Quitting() => ApplicationEvents.Raise<ISEApplicationEvents>(s => s.BeforeQuit());
    }

    public partial class Document
    {
        private Window m_Window;

        internal Window Window => m_Window ?? (m_Window = new Window(this));
    }

    public partial class Window : SolidEdgeFramework.Window
    {
        internal readonly Document Document;
        private View m_View;

        internal Window(Document document) { Document = document; }

        public SolidEdgeFramework.View View => m_View ?? (m_View = new View(this));

        public int Width => (int?)Document.Root.Element("window")?.Attribute("width") ?? 1024;

        public int Height => (int?)Document.Root.Element("window")?.Attribute("height") ?? 768;
    }

    public partial class View : SolidEdgeFramework.View
    {
        private readonly Window m_Window;

        internal View(Window window) { m_Window = window; }

        public SolidEdgeFramework.Window Window => m_Window;

        public bool DisplayEnabled => true;
    }
}
