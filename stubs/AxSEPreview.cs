// Stand-in for the CAD's file preview control (AxSEPreviewLib.AxSEPreview): a plain control that shows which file it previews.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxSEPreviewLib
{
    public class AxSEPreview : Label, ISupportInitialize
    {
        public AxSEPreview()
        {
            BorderStyle = BorderStyle.FixedSingle;
            TextAlign = ContentAlignment.MiddleCenter;
        }

        /// <summary>The control's saved state from the designer; the stand-in keeps none.</summary>
        public AxHost.State OcxState { get; set; }

        public string Filename
        {
            get => Text;
            set => Text = value;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
