// Stand-in for ComponentFactory.Krypton.Toolkit (not served): button specs, shown as small clickable buttons on their owner.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public abstract partial class ButtonSpec : Component
    {
        Button _button;
        string _text = "";
        string _toolTipTitle;
        static readonly ToolTip ToolTips = new ToolTip();
        Image _image;
        bool _visible = true;
        ButtonEnabled _enabled = ButtonEnabled.True;
        ButtonCheckState _checked = ButtonCheckState.NotCheckButton;
        PaletteButtonSpecStyle _type = PaletteButtonSpecStyle.Generic;

        public string UniqueName { get; set; } = Guid.NewGuid().ToString();
        public string ToolTipTitle { get => _toolTipTitle; set { _toolTipTitle = value; Update(); } }
        /// <summary>
        /// In this stub ToolTipStyle, Style, Orientation, ImageTransparentColor and ImageStates are
        /// only stored and change nothing drawn, whereas Krypton uses them when it paints the
        /// button and its tool tip.
        /// </summary>
        public LabelStyle ToolTipStyle { get; set; }
        public PaletteRelativeEdgeAlign Edge { get; set; }
        public PaletteButtonStyle Style { get; set; }
        public PaletteButtonOrientation Orientation { get; set; }
        public Color ImageTransparentColor { get; set; }
        public ImageStates ImageStates { get; } = new ImageStates();
        public KryptonContextMenu KryptonContextMenu { get; set; }
        public KryptonCommand KryptonCommand { get; set; }
        public object Tag { get; set; }
        public event EventHandler Click;

        public string Text { get => _text; set { _text = value ?? ""; Update(); } }
        public Image Image { get => _image; set { _image = value; Update(); } }
        public PaletteButtonSpecStyle Type { get => _type; set { _type = value; Update(); } }
        public bool Visible { get => _visible; set { _visible = value; Update(); } }
        public ButtonEnabled Enabled { get => _enabled; set { _enabled = value; Update(); } }
        public ButtonCheckState Checked { get => _checked; set { _checked = value; Update(); } }

        // The button standing for this spec on the control that owns it.
        public Button Button
        {
            get
            {
                if (_button == null)
                {
                    _button = new SpecButton { Width = 24, Margin = Padding.Empty, FlatStyle = FlatStyle.Flat, TabStop = false };
                    _button.FlatAppearance.BorderSize = 0;
                    _button.Click += (s, e) => PerformClick();
                    Update();
                }
                return _button;
            }
        }

        internal void Attach(Control owner)
        {
            Button.Dock = Edge == PaletteRelativeEdgeAlign.Near ? DockStyle.Left : DockStyle.Right;
            if (owner != null && Button.Parent != owner) owner.Controls.Add(Button);
        }

        public void PerformClick()
        {
            if (_enabled == ButtonEnabled.False) return;
            // A check button flips its state before the handlers read it.
            if (_checked != ButtonCheckState.NotCheckButton) Checked = _checked == ButtonCheckState.Checked ? ButtonCheckState.Unchecked : ButtonCheckState.Checked;
            OnClick(EventArgs.Empty);
            if (KryptonContextMenu != null && _button != null)
                KryptonContextMenu.Show(_button, _button.PointToScreen(new Point(0, _button.Height)));
        }

        protected virtual void OnClick(EventArgs e)
        {
            Click?.Invoke(this, e);
            KryptonCommand?.PerformExecute();
        }

        void Update()
        {
            if (_button == null) return;
            _button.Image = _image;
            _button.Text = _image != null ? "" : _text.Length > 0 ? _text : Glyph();
            if (_image == null && _text.Length > 0) _button.Width = TextRenderer.MeasureText(_text, _button.Font).Width + 10;
            _button.Visible = _visible;
            ToolTips.SetToolTip(_button, _toolTipTitle);
            _button.Enabled = _enabled != ButtonEnabled.False;
            _button.BackColor = _checked == ButtonCheckState.Checked ? SystemColors.Highlight : SystemColors.Control;
        }

        /// <summary>
        /// In this stub Type only picks a text character for a plain WinForms button, whereas
        /// Krypton draws the palette's image for that button type.
        /// </summary>
        string Glyph()
        {
            switch (_type)
            {
                case PaletteButtonSpecStyle.Close: case PaletteButtonSpecStyle.FormClose: case PaletteButtonSpecStyle.PendantClose: return "x";
                case PaletteButtonSpecStyle.DropDown: case PaletteButtonSpecStyle.ArrowDown: return "v";
                case PaletteButtonSpecStyle.ArrowUp: return "^";
                case PaletteButtonSpecStyle.ArrowLeft: case PaletteButtonSpecStyle.Previous: return "<";
                case PaletteButtonSpecStyle.ArrowRight: case PaletteButtonSpecStyle.Next: return ">";
                default: return "...";
            }
        }
    }

    // Mono draws no text on a button lower than its text box (a spec inside a text box), so such a button draws its own.
    class SpecButton : Button
    {
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (Image == null && ClientSize.Height < Font.Height + 8)
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, Enabled ? ForeColor : SystemColors.GrayText,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.NoClipping);
        }
    }

    public partial class ButtonSpecAny : ButtonSpec { }
    public partial class ButtonSpecHeaderGroup : ButtonSpec { }

    // The specs of one control; each one added shows its button on the owner.
    public partial class ButtonSpecCollection<T> : Collection<T> where T : ButtonSpec
    {
        readonly Control _owner;
        public ButtonSpecCollection(Control owner) { _owner = owner; }
        public void AddRange(T[] specs) { foreach (var s in specs) Add(s); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); item.Attach(_owner); }
        protected override void RemoveItem(int index)
        {
            var b = this[index].Button;
            b.Parent?.Controls.Remove(b);
            base.RemoveItem(index);
        }
        protected override void ClearItems() { while (Count > 0) RemoveItem(Count - 1); }
    }
}
