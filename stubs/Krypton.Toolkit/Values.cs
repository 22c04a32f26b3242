// Stand-in for ComponentFactory.Krypton.Toolkit (not served): content and tool-tip values of the controls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    // Values.Text/Heading set the owner's Text; Values.Image sets its image where the control shows one.
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class ContentValues
    {
        readonly Control _owner;
        Image _image;
        public ContentValues(Control owner) { _owner = owner; }
        public string Text { get => _owner.Text; set => _owner.Text = value; }
        public string Heading { get => _owner.Text; set => _owner.Text = value; }
        public string ExtraText { get; set; }
        public string Description { get => ExtraText; set => ExtraText = value; }
        public Color ImageTransparentColor { get; set; }
        public ImageStates ImageStates { get; } = new ImageStates();
        public Image Image
        {
            get => _image;
            set
            {
                // The image is passed to the control as given: ImageTransparentColor and
                // ImageStates are not applied here. Krypton draws that colour as transparent and
                // uses the per-state images.
                _image = value;
                if (_owner is ButtonBase b) { b.Image = value; if (value != null && b.Text.Length > 0) b.TextImageRelation = TextImageRelation.ImageBeforeText; }
                else if (_owner is Label l) { l.Image = value; if (value != null) l.ImageAlign = ContentAlignment.MiddleLeft; }
                _owner.Invalidate();
            }
        }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class ImageStates
    {
        public Image ImageNormal { get; set; }
        public Image ImageCheckedNormal { get; set; }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class ToolTipValues
    {
        public bool EnableToolTips { get; set; }
        public string Heading { get; set; }
        public string Description { get; set; }
        public Image Image { get; set; }
        public Color ImageTransparentColor { get; set; }
        public LabelStyle ToolTipStyle { get; set; }
    }
}
