// Stand-in for the CAD's application-level command calls: the status bar, DoIdle, the installed language
// (GetGlobalParameter), and a program's own command (CreateCommand) with its mouse and locate filter.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace StandIn
{
    public partial class Application
    {
        /// <summary>GetGlobalParameter's number for the installed language (its LCID).</summary>
        public const int InstalledLanguage = 1;

        public string StatusBar { get; set; } = "";

        /// <summary>The command started last, until it is done.</summary>
        public Command ActiveCommand { get; internal set; }

        /// <summary>Nothing waits for idle time here.</summary>
        public void DoIdle() { }

        public Command CreateCommand(int CmdFlags) => new Command(this);

        public void GetGlobalParameter(int Parameter, ref object Value) =>
            Value = Parameter == InstalledLanguage ? CultureInfo.InstalledUICulture.LCID : throw new ArgumentException("No global parameter " + Parameter);
    }

    public class Command
    {
        private readonly Application m_Application;
        private bool m_Done;

        internal Command(Application application) { m_Application = application; }

        public Mouse Mouse { get; } = new Mouse();

        public void Start() => m_Application.ActiveCommand = this;

        public bool Done
        {
            get => m_Done;
            set { m_Done = value; if (value && m_Application.ActiveCommand == this) m_Application.ActiveCommand = null; }
        }
    }

    public class Mouse
    {
        /// <summary>The kinds of object the command's locate may pick.</summary>
        public List<int> LocateFilter { get; } = new List<int>();

        public bool DynamicsMode { get; set; }
        public int LocateMode { get; set; }
        public void ClearLocateFilter() => LocateFilter.Clear();
        public void AddToLocateFilter(int Filter) => LocateFilter.Add(Filter);
    }
}
