// Stand-in for MRG.Controls.UI.LoadingCircle (not served): a plain control holding the settings the designers give it.
using System.Drawing;
using System.Windows.Forms;

namespace MRG.Controls.UI
{
    public partial class LoadingCircle : Control
    {
        public enum StylePresets { MacOSX, Firefox, IE7, Custom }

        public bool Active { get; set; }
        public Color Color { get; set; }
        public int NumberSpoke { get; set; }
        public int SpokeThickness { get; set; }
        public int InnerCircleRadius { get; set; }
        public int OuterCircleRadius { get; set; }
        public int RotationSpeed { get; set; }
        public StylePresets StylePreset { get; set; }
    }
}
