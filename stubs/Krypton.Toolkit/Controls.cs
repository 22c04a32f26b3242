// Stand-in for ComponentFactory.Krypton.Toolkit (not served): form, panels, groups, headers, labels and buttons over the plain WinForms controls.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonForm : Form
    {
        /// <summary>
        /// In this stub AllowFormChrome, the palette settings and the State looks are only stored,
        /// so the form keeps the system frame, whereas Krypton draws its own chrome.
        /// </summary>
        public bool AllowFormChrome { get; set; } = true;
        public bool AllowButtonSpecToolTips { get; set; }
        public PaletteMode PaletteMode { get; set; }
        public IPalette Palette { get; set; }
        public PaletteBackStyle GroupBackStyle { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateActive { get; } = new PaletteLook();
    }

    public partial class KryptonPanel : Panel, ISupportInitialize
    {
        /// <summary>
        /// In this stub PanelBackStyle, the palette settings and the State looks change nothing
        /// drawn, so the panel paints as a plain Panel.
        /// </summary>
        public PaletteBackStyle PanelBackStyle { get; set; }
        public PaletteMode PaletteMode { get; set; }
        public IPalette Palette { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateDisabled { get; } = new PaletteLook();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public partial class KryptonGroupPanel : KryptonPanel { }

    public partial class KryptonGroup : Control, ISupportInitialize
    {
        public KryptonGroup() { Panel = new KryptonGroupPanel { Dock = DockStyle.Fill }; Controls.Add(Panel); Size = new Size(150, 150); }
        public KryptonGroupPanel Panel { get; }
        public PaletteBackStyle GroupBackStyle { get; set; }
        public PaletteBorderStyle GroupBorderStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public partial class KryptonGroupBox : GroupBox, ISupportInitialize
    {
        public KryptonGroupBox() { Panel = new KryptonGroupPanel { Dock = DockStyle.Fill }; Controls.Add(Panel); Values = new ContentValues(this); }
        public KryptonGroupPanel Panel { get; }
        public ContentValues Values { get; }
        public PaletteBackStyle GroupBackStyle { get; set; }
        public PaletteBorderStyle GroupBorderStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    // A header bar: heading and description drawn at the left, button specs at the right.
    public partial class KryptonHeader : Control
    {
        public KryptonHeader()
        {
            Values = new ContentValues(this);
            ButtonSpecs = new ButtonSpecCollection<ButtonSpecAny>(this);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
            Size = new Size(200, 30);
        }
        public ContentValues Values { get; }
        public ButtonSpecCollection<ButtonSpecAny> ButtonSpecs { get; }
        public HeaderStyle HeaderStyle { get; set; }
        public AutoSizeMode AutoSizeMode { get; set; }
        public VisualOrientation Orientation { get; set; }
        public bool AllowButtonSpecToolTips { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
        /// <summary>
        /// In this stub Orientation and HeaderStyle are ignored, and the header is always drawn
        /// left to right in the control's own colours, whereas Krypton can draw a vertical,
        /// palette-styled header.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int x = 4;
            if (Values.Image != null) { e.Graphics.DrawImage(Values.Image, x, (Height - Values.Image.Height) / 2); x += Values.Image.Width + 4; }
            using (var f = new Font(Font, FontStyle.Bold))
            {
                TextRenderer.DrawText(e.Graphics, Text, f, new Point(x, (Height - f.Height) / 2), ForeColor);
                x += TextRenderer.MeasureText(Text ?? "", f).Width + 4;
            }
            if (!string.IsNullOrEmpty(Values.ExtraText)) TextRenderer.DrawText(e.Graphics, Values.ExtraText, Font, new Point(x, (Height - Font.Height) / 2), ForeColor);
        }
    }

    // A header (primary) over an inner Panel.
    public partial class KryptonHeaderGroup : Control, ISupportInitialize
    {
        readonly KryptonHeader _header = new KryptonHeader { Dock = DockStyle.Top };
        public KryptonHeaderGroup()
        {
            Panel = new KryptonGroupPanel { Dock = DockStyle.Fill };
            Controls.Add(Panel);
            Controls.Add(_header);
            ButtonSpecs = new ButtonSpecCollection<ButtonSpecHeaderGroup>(_header);
            Size = new Size(200, 150);
        }
        public KryptonGroupPanel Panel { get; }
        public ContentValues ValuesPrimary => _header.Values;
        public ButtonSpecCollection<ButtonSpecHeaderGroup> ButtonSpecs { get; }
        public bool HeaderVisiblePrimary { get => _header.Visible; set => _header.Visible = value; }
        /// <summary>
        /// In this stub HeaderVisibleSecondary and both header styles are only stored, so no
        /// secondary header is shown, whereas Krypton shows one at the bottom of the group.
        /// </summary>
        public bool HeaderVisibleSecondary { get; set; }
        public bool AllowButtonSpecToolTips { get; set; }
        public HeaderStyle HeaderStylePrimary { get; set; }
        public HeaderStyle HeaderStyleSecondary { get; set; }
        public PaletteBackStyle GroupBackStyle { get; set; }
        public PaletteBorderStyle GroupBorderStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public partial class KryptonLabel : Label
    {
        public KryptonLabel() { AutoSize = true; Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public LabelStyle LabelStyle { get; set; }
        public VisualOrientation Orientation { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
    }

    public partial class KryptonWrapLabel : Label
    {
        public KryptonWrapLabel() { AutoSize = true; }
        // Wraps the text at its maximum width, else at the right edge of a parent not sized by its content.
        public override Size GetPreferredSize(Size proposedSize)
        {
            int w = MaximumSize.Width > 0 ? MaximumSize.Width : Parent == null || Parent.AutoSize ? 0 : Parent.ClientSize.Width - Left - Margin.Right;
            if (w <= 0) return base.GetPreferredSize(proposedSize);
            Size s = TextRenderer.MeasureText(Text, Font, new Size(w, int.MaxValue), TextFormatFlags.WordBreak);
            return new Size(Math.Min(w, s.Width + Padding.Horizontal), s.Height + Padding.Vertical);
        }
        public LabelStyle LabelStyle { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
    }

    // A label drawn as a link; a click raises LinkClicked (a plain EventHandler).
    public partial class KryptonLinkLabel : KryptonLabel
    {
        public KryptonLinkLabel() { ForeColor = Color.Blue; Cursor = Cursors.Hand; Font = new Font(Font, FontStyle.Underline); }
        public event EventHandler LinkClicked;
        protected override void OnClick(EventArgs e) { base.OnClick(e); LinkClicked?.Invoke(this, EventArgs.Empty); }
    }

    public partial class KryptonButton : Button
    {
        public KryptonButton() { Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public ButtonStyle ButtonStyle { get; set; }
        public VisualOrientation Orientation { get; set; }
        public KryptonCommand KryptonCommand { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        protected override void OnClick(EventArgs e) { base.OnClick(e); KryptonCommand?.PerformExecute(); }
    }

    // A button that stays pressed while checked.
    public partial class KryptonCheckButton : CheckBox
    {
        public KryptonCheckButton() { Appearance = Appearance.Button; TextAlign = ContentAlignment.MiddleCenter; Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public ButtonStyle ButtonStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateCheckedNormal { get; } = new PaletteLook();
        public PaletteLook StatePressed { get; } = new PaletteLook();
        public PaletteLook StateTracking { get; } = new PaletteLook();
        protected override void OnCheckedChanged(EventArgs e)
        {
            var img = Checked ? Values.ImageStates.ImageCheckedNormal : Values.ImageStates.ImageNormal;
            if (img != null) Image = img;
            base.OnCheckedChanged(e);
        }
        protected override void OnCreateControl() { base.OnCreateControl(); OnCheckedChanged(EventArgs.Empty); }
    }

    public partial class KryptonCheckBox : CheckBox
    {
        public KryptonCheckBox() { AutoSize = true; Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public LabelStyle LabelStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
    }

    public partial class KryptonRadioButton : RadioButton
    {
        public KryptonRadioButton() { AutoSize = true; Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public LabelStyle LabelStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
    }

    // Keeps exactly one of its check buttons checked.
    public partial class KryptonCheckSet : Component, ISupportInitialize
    {
        KryptonCheckButton _checked;
        bool _busy, _init;
        public KryptonCheckSet() { CheckButtons = new CheckButtonCollection(this); }
        public KryptonCheckSet(IContainer container) : this() { container?.Add(this); }
        public CheckButtonCollection CheckButtons { get; }
        public bool AllowUncheck { get; set; }
        public event EventHandler CheckedButtonChanged;
        public KryptonCheckButton CheckedButton
        {
            get => _checked;
            set
            {
                if (value == _checked) return;
                _busy = true;
                _checked = value;
                foreach (var b in CheckButtons) b.Checked = b == value;
                _busy = false;
                if (!_init) CheckedButtonChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        internal void OnButtonChanged(KryptonCheckButton b)
        {
            if (_busy) return;
            if (b.Checked) CheckedButton = b;
            else if (b == _checked)
            {
                if (AllowUncheck) CheckedButton = null;
                else { _busy = true; b.Checked = true; _busy = false; }
            }
        }
        // The designer's settings raise no event.
        void ISupportInitialize.BeginInit() { _init = true; }
        void ISupportInitialize.EndInit() { _init = false; }

        public partial class CheckButtonCollection : Collection<KryptonCheckButton>
        {
            readonly KryptonCheckSet _set;
            internal CheckButtonCollection(KryptonCheckSet set) { _set = set; }
            protected override void InsertItem(int index, KryptonCheckButton item)
            {
                base.InsertItem(index, item);
                item.CheckedChanged += (s, e) => _set.OnButtonChanged(item);
                if (item.Checked) _set.OnButtonChanged(item);
            }
            public void AddRange(KryptonCheckButton[] items) { foreach (var i in items) Add(i); }
        }
    }

    // A button that drops its context menu down (from the arrow part when Splitter is on).
    public partial class KryptonDropButton : Button
    {
        int _mouseX;
        public KryptonDropButton() { Values = new ContentValues(this); }
        public ContentValues Values { get; }
        public KryptonContextMenu KryptonContextMenu { get; set; }
        public bool Splitter { get; set; } = true;
        public ButtonStyle ButtonStyle { get; set; }
        public VisualOrientation DropDownOrientation { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        protected bool OnArrow => !Splitter || _mouseX >= Width - 16;
        protected override void OnMouseDown(MouseEventArgs e) { _mouseX = e.X; base.OnMouseDown(e); }
        protected override void OnKeyDown(KeyEventArgs e) { _mouseX = 0; base.OnKeyDown(e); }
        protected override void OnClick(EventArgs e)
        {
            if (KryptonContextMenu != null && OnArrow) { DropDown(); return; }
            base.OnClick(e);
        }
        protected virtual void DropDown() => KryptonContextMenu.Show(this, PointToScreen(new Point(0, Height)));
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int x = Width - 12, y = Height / 2 - 2;
            using (var b = new SolidBrush(ForeColor)) e.Graphics.FillPolygon(b, new[] { new Point(x, y), new Point(x + 7, y), new Point(x + 3, y + 4) });
        }
    }

    // A drop button whose click lets the user choose a colour.
    public partial class KryptonColorButton : KryptonDropButton
    {
        Color _selected = Color.Red;
        public Color SelectedColor { get => _selected; set { _selected = value; Invalidate(); SelectedColorChanged?.Invoke(this, new ColorEventArgs(value)); } }
        public Rectangle SelectedRect { get; set; } = new Rectangle(0, 12, 16, 4);
        public bool VisibleRecent { get; set; }
        public event EventHandler<ColorEventArgs> SelectedColorChanged;
        protected override void DropDown() { }
        /// <summary>
        /// In this stub a click opens the system ColorDialog and VisibleRecent is only stored,
        /// whereas Krypton drops down its own colour menu.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            if (KryptonContextMenu != null && Splitter && !OnArrow) { base.OnClick(e); return; }
            using (var d = new ColorDialog { Color = _selected })
                if (d.ShowDialog(FindForm()) == DialogResult.OK) SelectedColor = d.Color;
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var b = new SolidBrush(_selected)) e.Graphics.FillRectangle(b, 4, Height - 7, Width - 20, 4);
        }
    }

    public partial class ColorEventArgs : EventArgs
    {
        public ColorEventArgs(Color color) { Color = color; }
        public Color Color { get; }
    }

    // A thin line along one edge.
    public partial class KryptonBorderEdge : Control
    {
        Orientation _orientation = Orientation.Horizontal;
        public KryptonBorderEdge() { Size = new Size(50, 1); }
        public Orientation Orientation { get => _orientation; set { _orientation = value; Invalidate(); } }
        public PaletteBorderStyle BorderStyle { get; set; }
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        /// <summary>
        /// In this stub the whole control is filled with one system colour whatever its Orientation
        /// or BorderStyle, whereas Krypton draws the edge from the palette.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(SystemColors.ControlDark);
            base.OnPaint(e);
        }
    }
}
