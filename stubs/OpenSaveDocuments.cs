// Stand-in for what 001 OpenSave reads and writes in the CAD's documents (format of Document.cs):
//   <feature name=".." status="igFeatureFailed" message=".."/>  status: a FeatureStatusConstants name, else igFeatureOK.
//       A part's model (Variables.cs) holds its features; a weldment model shows them too.
//   weldment: each <link file="Frame.asm"/> is a weldment model, its link broken while the file is missing;
//       a <link file=""/> is a model without an assembly weldment.
//   draft: <sheet name="Sheet1"/>, <view sheet=".." name=".." file="Shaft.par" type="ig2dDrawingView"/> (type
//       optional), <dimension sheet=".." name=".." value=".." file="Shaft.par" variable="Length" prefix=".."
//       suffix=".." override=".."/>; a model link's UpdateViews reads each of its dimensions again from the
//       model's <variable name=".." value=".."/>.
//   assembly: <occurrence .. matrix="16 numbers" status="1"/> (translation in numbers 13-15); once the parts load
//       active (open mode 2: HKCU\<RegistryPath>\Assembly OpenMode) a <relation occurrence1=".." occurrence2=".."
//       offset="Length"/> places occurrence2 at x = that variable of occurrence1's part; in open mode 1 all stay at
//       matrix. A ground relation is <relation type="igGroundRelation3d" occurrence=".."/>.
//   <viewstyle name=".." attribute per setting><light red=".." green=".." blue=".." cone=".." intensity=".."/></viewstyle>,
//       <facestyle name=".."/>: ImportStyles and ViewStyles.AddFromFile copy them from another document.
using System;
using System.Collections;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using Microsoft.Win32;
using SolidEdgeConstants;

namespace StandIn
{
    public partial class Application
    {
        public string RegistryPath => @"Software\Siemens\Solid Edge\Version " + new InstallData().GetVersion();

        /// <summary>
        /// Does nothing in this stub, where the CAD's Application.Activate brings its application
        /// window to the front.
        /// </summary>
        public void Activate() { }

        internal int AssemblyOpenMode => Convert.ToInt32(Registry.CurrentUser.OpenSubKey(RegistryPath + @"\Assembly")?.GetValue("OpenMode") ?? 2);
    }

    /// <summary>A 1-based collection of objects, as the CAD's collections are; it reads its source anew at each call.</summary>
    [DefaultMember("Item")]
    public class Items : IEnumerable
    {
        private readonly IEnumerable m_Source;
        internal Items(IEnumerable items) { m_Source = items; }

        private object[] All => m_Source.Cast<object>().ToArray();
        public int Count => All.Length;
        public object Item(object Index) => All[Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    /// <summary>An element of a document whose values are its attributes.</summary>
    public class XmlItem : Element
    {
        internal XmlItem(Document document, XElement xml) { Document = document; Xml = xml; }

        protected string File => Xml.Attribute("file") == null ? null : Document.Resolve((string)Xml.Attribute("file"));
        protected string Text(string name) => (string)Xml.Attribute(name) ?? "";
        protected double Number(string name) => double.Parse((string)Xml.Attribute(name) ?? "0", CultureInfo.InvariantCulture);
        protected void Set(string name, object value) => Xml.SetAttributeValue(name, Convert.ToString(value, CultureInfo.InvariantCulture));
    }

    public partial class Document
    {
        /// <summary>
        /// Only marks this document as the active one here, where the CAD's NewWindow opens another
        /// window onto the document.
        /// </summary>
        public void NewWindow() => ((Documents)Application.Documents).Active = this;

        public void Activate() => ((Documents)Application.Documents).Active = this;

        internal Items Features => new Items(Elements("feature").Select(Wrap));

        public void ImportStyles(string Filename, bool DefaultStyle)
        {
            foreach (XElement style in XElement.Load(Filename).Elements("facestyle"))
            {
                Root.Elements("facestyle").Where(e => (string)e.Attribute("name") == (string)style.Attribute("name")).Remove();
                Root.Add(new XElement(style));
            }
        }

        public SolidEdgeFramework.ViewStyles ViewStyles => new ViewStyles(this);
    }

    public partial class Feature
    {
        public FeatureStatusConstants Status(ref string StatusText)
        {
            StatusText = (string)Xml.Attribute("message") ?? "";
            return (FeatureStatusConstants)Enum.Parse(typeof(FeatureStatusConstants), (string)Xml.Attribute("status") ?? "igFeatureOK");
        }
    }

    public partial class Models
    {
        private readonly Document m_Document;

        /// <summary>A part holds its model once anything is modelled in it: a document holding only its properties has none.</summary>
        internal Models(Document document)
        {
            m_Document = document;
            m_Items = document.Root.Elements().Any(e => e.Name != "property") ? new[] { new Model { Document = document } } : new Model[0];
        }
    }

    public partial class Model
    {
        internal Document Document;
        public Items Features => Document.Features;
    }

    public partial class WeldmentDocument
    {
        public Items WeldmentModels => new Items(Elements("link").Select(e => new WeldmentModel(this, e)));
    }

    public class WeldmentModel : XmlItem
    {
        internal WeldmentModel(Document document, XElement xml) : base(document, xml) { }
        public string FileName => File;
        public Items AssemblyWeldments => new Items(Text("file") == "" ? new object[0] : new[] { this });
        public WeldmentLinkStatusConstants LinkStatus => System.IO.File.Exists(File) ? WeldmentLinkStatusConstants.seWeldmentLinkStatusOK : WeldmentLinkStatusConstants.seWeldmentLinkStatusBroken;
        public Items Features => Document.Features;
    }

    public partial class DraftDocument
    {
        public Items Sheets => new Items(Elements("sheet").Select(e => new Sheet(this, e)));
        public Items ModelLinks => new Items(Elements("link").Select(e => new ModelLink(this, e)));
    }

    public class Sheet : XmlItem
    {
        internal Sheet(Document document, XElement xml) : base(document, xml) { }
        private IEnumerable On(string kind) => Document.Elements(kind).Where(e => (string)e.Attribute("sheet") == Name);
        public Items Dimensions => new Items(On("dimension").Cast<XElement>().Select(e => new Dimension(Document, e)));
        public Items DrawingViews => new Items(On("view").Cast<XElement>().Select(e => new DrawingView(Document, e)));
        public Items Groups => new Items(new object[0]);
    }

    public class Dimension : XmlItem
    {
        internal Dimension(Document document, XElement xml) : base(document, xml) { }
        public ObjectType Type => ObjectType.igDimension;
        public double Value => Number("value");
        public string PrefixString => Text("prefix");
        public string SuffixString => Text("suffix");
        public string OverrideString { get => Text("override"); set => Set("override", value); }
        internal string ModelFile => File;
    }

    public class DrawingView : XmlItem
    {
        internal DrawingView(Document document, XElement xml) : base(document, xml) { }
        public DrawingViewTypeConstants DrawingViewType => (DrawingViewTypeConstants)Enum.Parse(typeof(DrawingViewTypeConstants), (string)Xml.Attribute("type") ?? "igModelDrawingView");
        public string Caption => Name;
        public ModelLink ModelLink => new ModelLink(Document, Xml);
    }

    public class ModelLink : XmlItem
    {
        internal ModelLink(Document document, XElement xml) : base(document, xml) { }
        public string FileName => File;
        public object ModelDocument => Document.Load(File, Document.Application);

        public void UpdateViews()
        {
            if (!System.IO.File.Exists(File)) return;   // a missing model leaves its views as they were
            XElement model = XElement.Load(File);
            foreach (Sheet sheet in ((DraftDocument)Document).Sheets)
                foreach (Dimension dim in sheet.Dimensions)
                {
                    XElement variable = model.Elements("variable").FirstOrDefault(v => (string)v.Attribute("name") == (string)dim.Xml.Attribute("variable"));
                    if (dim.ModelFile == File && variable != null) dim.Xml.SetAttributeValue("value", (string)variable.Attribute("value"));
                }
        }
    }

    public partial class Occurrences
    {
        public object Parent => m_Document;
    }

    public partial class Occurrence
    {
        public object Parent => new Occurrences(Document);
        public object PartDocument => OccurrenceDocument;
        public int Status => (int?)Xml.Attribute("status") ?? 1;
        public Items Relations3d => new Items(Document.Elements("relation").Where(r => r.Attributes().Any(a => a.Name.LocalName.StartsWith("occurrence") && a.Value == Name)).Select(Document.Wrap));

        public void GetMatrix(ref double[] Matrix)
        {
            double[] m = ((string)Xml.Attribute("matrix") ?? "1 0 0 0 0 1 0 0 0 0 1 0 0 0 0 1").Split(' ').Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToArray();
            XElement offset = Document.Application?.AssemblyOpenMode == 2
                ? Document.Elements("relation").FirstOrDefault(r => (string)r.Attribute("occurrence2") == Name && r.Attribute("offset") != null) : null;
            if (offset != null)
            {
                var other = (Document)((Occurrence)Document.Find((string)offset.Attribute("occurrence1"))).OccurrenceDocument;
                m[12] = (double)other.Elements("variable").First(v => (string)v.Attribute("name") == (string)offset.Attribute("offset")).Attribute("value");
            }
            Array.Copy(m, Matrix, 16);
        }

        public void PutMatrix(double[] Matrix, bool Replace) =>
            Xml.SetAttributeValue("matrix", string.Join(" ", Matrix.Take(16).Select(d => d.ToString("R", CultureInfo.InvariantCulture))));
    }

    public partial class Relations3d
    {
        public object AddGround(object Occurrence)
        {
            var e = new XElement("relation", new XAttribute("name", "Ground " + (Count + 1)), new XAttribute("type", "igGroundRelation3d"),
                new XAttribute("status", "Solved"), new XAttribute("occurrence", ((Occurrence)Occurrence).Name));
            m_Document.Root.Add(e);
            return m_Document.Wrap(e);
        }
    }

    public partial class Window
    {
        /// <summary>
        /// Does nothing in this stub, where the CAD's Window.Close closes the window.
        /// </summary>
        public void Close() { }
    }

    public partial class View
    {
        /// <summary>Nothing is drawn here, so there is nothing to fit.</summary>
        public void Fit() { }
    }

    public class ViewStyles : SolidEdgeFramework.ViewStyles
    {
        private readonly Document m_Document;
        internal ViewStyles(Document document) { m_Document = document; }

        public SolidEdgeFramework.ViewStyle Item(object Index) =>
            new ViewStyle(m_Document.Elements("viewstyle").FirstOrDefault(e => (string)e.Attribute("name") == (string)Index) ?? throw new ArgumentException("No view style " + Index));

        public SolidEdgeFramework.ViewStyle AddFromFile(string Filename, string ViewStyleName)
        {
            XElement source = XElement.Load(Filename).Elements("viewstyle").FirstOrDefault(e => (string)e.Attribute("name") == ViewStyleName)
                ?? throw new ArgumentException(Filename + " holds no view style " + ViewStyleName);
            var copy = new XElement(source);
            m_Document.Root.Add(copy);
            return new ViewStyle(copy);
        }
    }

    public class ViewStyle : SolidEdgeFramework.ViewStyle
    {
        private readonly XElement m_Xml;
        internal ViewStyle(XElement xml) { m_Xml = xml; }

        private T Get<T>(string name) => (string)m_Xml.Attribute(name) == null ? default(T) : (T)Convert.ChangeType((string)m_Xml.Attribute(name), typeof(T), CultureInfo.InvariantCulture);
        private void Set(string name, object value) => m_Xml.SetAttributeValue(name, Convert.ToString(value, CultureInfo.InvariantCulture));

        public string Name => (string)m_Xml.Attribute("name");
        public double AmbientRed { get => Get<double>("ambientred"); set => Set("ambientred", value); }
        public double AmbientGreen { get => Get<double>("ambientgreen"); set => Set("ambientgreen", value); }
        public double AmbientBlue { get => Get<double>("ambientblue"); set => Set("ambientblue", value); }
        public string BackgroundImageFile { get => Get<string>("backgroundimagefile"); set => Set("backgroundimagefile", value); }
        public bool Perspective { get => Get<bool>("perspective"); set => Set("perspective", value); }
        public SolidEdgeFramework.SeAntiAliasLevel AntialiasLevel { get => (SolidEdgeFramework.SeAntiAliasLevel)Get<int>("antialiaslevel"); set => Set("antialiaslevel", (int)value); }
        public int RenderMode { get => Get<int>("rendermode"); set => Set("rendermode", value); }
        public int RenderModeType { get => Get<int>("rendermodetype"); set => Set("rendermodetype", value); }
        public int HiddenLineMode { get => Get<int>("hiddenlinemode"); set => Set("hiddenlinemode", value); }
        public bool HiddenLines { get => Get<bool>("hiddenlines"); set => Set("hiddenlines", value); }
        public double DimPercentage { get => Get<double>("dimpercentage"); set => Set("dimpercentage", value); }
        public bool Textures { get => Get<bool>("textures"); set => Set("textures", value); }
        public bool Silhouettes { get => Get<bool>("silhouettes"); set => Set("silhouettes", value); }
        public bool SilhouettesEnabled { get => Get<bool>("silhouettesenabled"); set => Set("silhouettesenabled", value); }
        public bool Reflections { get => Get<bool>("reflections"); set => Set("reflections", value); }
        public bool DropShadow { get => Get<bool>("dropshadow"); set => Set("dropshadow", value); }
        public bool FloorReflection { get => Get<bool>("floorreflection"); set => Set("floorreflection", value); }
        public bool DepthFading { get => Get<bool>("depthfading"); set => Set("depthfading", value); }
        public bool CastShadows { get => Get<bool>("castshadows"); set => Set("castshadows", value); }

        private XElement[] Lights => m_Xml.Elements("light").ToArray();
        public int NumLights => Lights.Length;

        public void GetLight(int Index, out float Red, out float Green, out float Blue, out float Cone, out float Intensity)
        {
            Func<string, float> f = n => float.Parse((string)Lights[Index].Attribute(n) ?? "0", CultureInfo.InvariantCulture);
            Red = f("red"); Green = f("green"); Blue = f("blue"); Cone = f("cone"); Intensity = f("intensity");
        }

        public void SetLight(int Index, float Red, float Green, float Blue, float Cone, float Intensity) =>
            Lights[Index].ReplaceWith(Light(Red, Green, Blue, Cone, Intensity));

        public void AddLight(float Red, float Green, float Blue, float Cone, float Intensity, out int NewLightIndex)
        {
            m_Xml.Add(Light(Red, Green, Blue, Cone, Intensity));
            NewLightIndex = NumLights - 1;
        }

        private static XElement Light(float r, float g, float b, float c, float i) =>
            new XElement("light", new XAttribute("red", r), new XAttribute("green", g), new XAttribute("blue", b), new XAttribute("cone", c), new XAttribute("intensity", i));

        public void Delete() => m_Xml.Remove();
    }
}
