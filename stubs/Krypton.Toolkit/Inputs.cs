// Stand-in for ComponentFactory.Krypton.Toolkit (not served): text, number, date, track bar, combo, list and tree inputs over the plain WinForms controls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonTextBox : TextBox
    {
        public KryptonTextBox() { ButtonSpecs = new ButtonSpecCollection<ButtonSpecAny>(this); }
        /// <summary>
        /// Returns the control itself, unlike the Krypton text box, which hosts a separate inner
        /// TextBox and returns that one.
        /// </summary>
        public TextBox TextBox => this;
        public ButtonSpecCollection<ButtonSpecAny> ButtonSpecs { get; }
        public bool AllowButtonSpecToolTips { get; set; }
        public bool AllowButtonSpecToolTipPriority { get; set; }
        /// <summary>
        /// The input style, tooltip values and state looks are only stored, and no code in this
        /// stub reads them, so setting them changes nothing that is drawn.
        /// </summary>
        public InputControlStyle InputControlStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateActive { get; } = new PaletteLook();
        public PaletteLook StateDisabled { get; } = new PaletteLook();
    }

    public partial class KryptonRichTextBox : RichTextBox
    {
        public RichTextBox RichTextBox => this;
        public InputControlStyle InputControlStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
    }

    public partial class KryptonNumericUpDown : NumericUpDown
    {
        /// <summary>
        /// Like TextBox above, this returns the control itself, not an inner hosted NumericUpDown.
        /// </summary>
        public NumericUpDown NumericUpDown => this;
        public InputControlStyle InputControlStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        // Mono keeps its "text set by code" flag when the text it writes is the same as before,
        // and then takes the user's next typing for its own: the flag ends with the write.
        protected override void UpdateEditText() { base.UpdateEditText(); ChangingText = false; }
    }

    public partial class KryptonDateTimePicker : DateTimePicker
    {
        public bool AutoShift { get; set; }
        public DateTime CalendarTodayDate { get; set; } = DateTime.Today;
        public InputControlStyle InputControlStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
    }

    public partial class KryptonTrackBar : TrackBar
    {
        public bool DrawBackground { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
    }

    public partial class KryptonComboBox : ComboBox, ISupportInitialize
    {
        public KryptonComboBox() { ButtonSpecs = new ButtonSpecCollection<ButtonSpecAny>(this); }
        /// <summary>
        /// Returns the combo box itself rather than an inner hosted combo box as in Krypton, so
        /// anything set through it acts directly on this control.
        /// </summary>
        public ComboBox ComboBox => this;
        public ButtonSpecCollection<ButtonSpecAny> ButtonSpecs { get; }
        public bool AllowButtonSpecToolTips { get; set; }
        public InputControlStyle InputControlStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        // Mono paints no window inside a combo box: its spec buttons sit over it, in its parent,
        // left of the drop-down arrow.
        void PlaceSpecButtons()
        {
            if (Parent == null) return;
            int x = Right - SystemInformation.VerticalScrollBarWidth - 2;
            for (int i = ButtonSpecs.Count - 1; i >= 0; i--)
            {
                Button b = ButtonSpecs[i].Button;
                if (b.Parent != Parent) { b.Dock = DockStyle.None; Parent.Controls.Add(b); }
                b.Visible = Visible && ButtonSpecs[i].Visible;
                if (!b.Visible) continue;
                x -= b.Width;
                b.SetBounds(x, Top + 2, b.Width, Height - 4);
                b.BringToFront();
            }
        }
        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); PlaceSpecButtons(); }
        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); PlaceSpecButtons(); }
        protected override void OnLocationChanged(EventArgs e) { base.OnLocationChanged(e); PlaceSpecButtons(); }
        protected override void OnSizeChanged(EventArgs e) { base.OnSizeChanged(e); PlaceSpecButtons(); }
        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); PlaceSpecButtons(); }
    }

    public partial class KryptonListBox : ListBox
    {
        public ListBox ListBox => this;
        public bool AlwaysActive { get; set; } = true;
        public KryptonContextMenu KryptonContextMenu { get; set; }
        public ButtonStyle ItemStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Right && KryptonContextMenu != null) KryptonContextMenu.Show(this, PointToScreen(e.Location));
        }
    }

    public partial class KryptonCheckedListBox : CheckedListBox
    {
        public CheckedListBox ListBox => this;
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
    }

    // A list entry shown by its ShortText.
    public partial class KryptonListItem : Component
    {
        public KryptonListItem() : this("ListItem") { }
        public KryptonListItem(string shortText) : this(shortText, null, null) { }
        public KryptonListItem(string shortText, string longText) : this(shortText, longText, null) { }
        public KryptonListItem(string shortText, string longText, Image image) { ShortText = shortText; LongText = longText; Image = image; }
        public string ShortText { get; set; }
        public string LongText { get; set; }
        public Image Image { get; set; }
        public Color ImageTransparentColor { get; set; }
        public object Tag { get; set; }
        public override string ToString() => ShortText;
    }

    public partial class KryptonTreeView : TreeView
    {
        public TreeView TreeView => this;
        public KryptonContextMenu KryptonContextMenu { get; set; }
        public ButtonStyle ItemStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StatePressed { get; } = new PaletteLook();
        public PaletteLook StateCheckedNormal { get; } = new PaletteLook();
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Right && KryptonContextMenu != null) KryptonContextMenu.Show(this, PointToScreen(e.Location));
        }
    }

    public partial class KryptonTreeNode : TreeNode
    {
        public KryptonTreeNode() { }
        public KryptonTreeNode(string text) : base(text) { }
        public KryptonTreeNode(string text, int imageIndex, int selectedImageIndex) : base(text, imageIndex, selectedImageIndex) { }
        public string LongText { get; set; }
    }
}
