// Stand-in for a part's modeling mode and coordinate systems, and for deleting what a select set holds
// (format of Document.cs):
//   <document modelingmode="seModelingModeSynchronous">   a ModelingModeConstants name; none: ordered
//   <coordinatesystem name="INPUT_POINT"/>               its name is both its system name and its edge bar name
using System;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using SolidEdgePart;

namespace StandIn
{
    public partial class PartDocument
    {
        public ModelingModeConstants ModelingMode
        {
            get => (ModelingModeConstants)Enum.Parse(typeof(ModelingModeConstants), (string)Root.Attribute("modelingmode") ?? "seModelingModeOrdered");
            set => Root.SetAttributeValue("modelingmode", value.ToString());
        }

        public CoordinateSystems CoordinateSystems => new CoordinateSystems(this);
    }

    public class CoordinateSystems : Items
    {
        internal CoordinateSystems(Document document) : base(document.Elements("coordinatesystem").Select(document.Wrap)) { }
    }

    public partial class CoordinateSystem : Element
    {
        public string SystemName => Name;
        public string EdgebarName => Name;
        public void Delete() => Xml.Remove();
    }

    public partial class SelectSet
    {
        /// <summary>Deletes each selected object from its document; the set is empty afterwards.</summary>
        public void Delete()
        {
            foreach (object o in m_Items) NewLateBinding.LateCall(o, null, "Delete", new object[0], null, null, null, true);
            m_Items.Clear();
        }
    }
}
