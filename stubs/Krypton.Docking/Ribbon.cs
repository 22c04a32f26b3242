// Stand-in for ComponentFactory.Krypton.Ribbon (not served): a panel docked at the top with the app button, QAT, tab strip and the selected tab's groups, all clickable.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace ComponentFactory.Krypton.Ribbon
{
    public enum GroupButtonType { Push, Check, DropDown, Split }
    public enum GroupItemSize { Small, Medium, Large }
    public enum QATLocation { Above, Below, Hidden }

    public partial class RibbonCollection<T> : Collection<T>
    {
        internal Action Changed;
        public void AddRange(T[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    public partial class RibbonStrings
    {
        /// <summary>
        /// Only RecentDocuments has a default in this stub, and only it is read, as the heading
        /// above the recent documents in the app button menu. The real class gives each of these
        /// strings an English default and uses them in its own menus.
        /// </summary>
        public string AppButtonKeyTip { get; set; }
        public string CustomizeQuickAccessToolbar { get; set; }
        public string Minimize { get; set; }
        public string MoreColors { get; set; }
        public string NoColor { get; set; }
        public string RecentColors { get; set; }
        public string RecentDocuments { get; set; } = "Recent Documents";
        public string ShowAboveRibbon { get; set; }
        public string ShowBelowRibbon { get; set; }
        public string ShowQATAboveRibbon { get; set; }
        public string ShowQATBelowRibbon { get; set; }
        public string StandardColors { get; set; }
        public string ThemeColors { get; set; }
    }

    public partial class KryptonRibbonRecentDoc : Component
    {
        public string Text { get; set; } = "";
        public Image Image { get; set; }
        public object Tag { get; set; }
        public event EventHandler Click;
        internal void PerformClick() => Click?.Invoke(this, EventArgs.Empty);
    }

    public partial class ButtonSpecAppMenu : ButtonSpec { }

    // The app button's menu: its items, then the recent documents, then the app button specs.
    public partial class RibbonAppButton
    {
        internal readonly Button Button = new Button { AutoSize = true, FlatStyle = FlatStyle.Flat, Text = "File", Margin = new Padding(2) };
        string _text;
        Image _image;
        /// <summary>
        /// In this stub the two colours and the tooltip title and body are only stored, so the app
        /// button stays a plain flat button with no tooltip. The real ribbon uses them to paint the
        /// app button and to give it a tooltip.
        /// </summary>
        public Color AppButtonBaseColorDark { get; set; }
        public Color AppButtonBaseColorLight { get; set; }
        public string AppButtonToolTipTitle { get; set; }
        public string AppButtonToolTipBody { get; set; }
        public KryptonContextMenuItemCollection AppButtonMenuItems { get; } = new KryptonContextMenuItemCollection();
        public RibbonCollection<ButtonSpecAppMenu> AppButtonSpecs { get; } = new RibbonCollection<ButtonSpecAppMenu>();
        public RibbonCollection<KryptonRibbonRecentDoc> AppButtonRecentDocs { get; } = new RibbonCollection<KryptonRibbonRecentDoc>();
        public string AppButtonText { get => _text; set { _text = value; Button.Text = string.IsNullOrEmpty(value) ? "File" : value; } }
        public Image AppButtonImage { get => _image; set { _image = value; Button.Image = value; Button.TextImageRelation = TextImageRelation.ImageBeforeText; } }

        internal RibbonAppButton(RibbonStrings strings)
        {
            Button.Click += (s, e) =>
            {
                var menu = new KryptonContextMenu();
                menu.Items.AddRange(AppButtonMenuItems.ToArray());
                if (AppButtonRecentDocs.Count > 0)
                {
                    menu.Items.Add(new KryptonContextMenuSeparator());
                    menu.Items.Add(new KryptonContextMenuHeading(strings.RecentDocuments));
                    foreach (var d in AppButtonRecentDocs.ToArray())
                        menu.Items.Add(new KryptonContextMenuItem(d.Text, d.Image, (s2, e2) => d.PerformClick()));
                }
                if (AppButtonSpecs.Count > 0) menu.Items.Add(new KryptonContextMenuSeparator());
                foreach (var b in AppButtonSpecs)
                    if (b.Visible) menu.Items.Add(new KryptonContextMenuItem(b.Text, b.Image, (s2, e2) => b.PerformClick()));
                menu.Show(Button, Button.PointToScreen(new Point(0, Button.Height)));
            };
        }
    }

    public partial class KryptonRibbonContext : Component
    {
        public string ContextName { get; set; } = "";
        public Color ContextColor { get; set; } = Color.Orange;
    }

    public partial class KryptonRibbon : Control, ISupportInitialize
    {
        readonly Panel _top = new Panel { Dock = DockStyle.Top, Height = 28 };
        readonly Panel _specs = new Panel { Dock = DockStyle.Right, Width = 4 };
        readonly FlowLayoutPanel _strip = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };
        readonly FlowLayoutPanel _groups = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
        readonly Dictionary<KryptonRibbonTab, Button> _tabButtons = new Dictionary<KryptonRibbonTab, Button>();
        KryptonRibbonTab _selectedTab;
        string _selectedContext = "";
        bool _minimized, _initializing;
        QATLocation _qat = QATLocation.Above;

        public KryptonRibbon()
        {
            Dock = DockStyle.Top;
            Height = 150;
            _top.Controls.Add(_strip);
            _top.Controls.Add(_specs);
            Controls.Add(_groups);
            Controls.Add(_top);
            ButtonSpecs = new ButtonSpecCollection<ButtonSpecAny>(_specs);
            RibbonAppButton = new RibbonAppButton(RibbonStrings);
            RibbonTabs.Changed = QATButtons.Changed = RibbonContexts.Changed = Rebuild;
        }

        public bool AllowButtonSpecToolTips { get; set; }
        public bool InDesignHelperMode { get; set; }
        public ButtonSpecCollection<ButtonSpecAny> ButtonSpecs { get; }
        public RibbonCollection<Component> QATButtons { get; } = new RibbonCollection<Component>();
        public RibbonCollection<KryptonRibbonContext> RibbonContexts { get; } = new RibbonCollection<KryptonRibbonContext>();
        public RibbonCollection<KryptonRibbonTab> RibbonTabs { get; } = new RibbonCollection<KryptonRibbonTab>();
        public RibbonStrings RibbonStrings { get; } = new RibbonStrings();
        public RibbonAppButton RibbonAppButton { get; }
        public QATLocation QATLocation { get => _qat; set { _qat = value; Rebuild(); } }
        public event EventHandler SelectedContextChanged;

        public bool MinimizedMode
        {
            get => _minimized;
            set { _minimized = value; _groups.Visible = !value; Height = 0; }
        }

        // The ribbon sizes itself: the tab strip, plus the groups unless minimized.
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
            => base.SetBoundsCore(x, y, width, _minimized ? _top.Height : 150, specified);

        public string SelectedContext
        {
            get => _selectedContext;
            set
            {
                value = value ?? "";
                if (value == _selectedContext) return;
                _selectedContext = value;
                Rebuild();
                SelectedContextChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public KryptonRibbonTab SelectedTab
        {
            get => _selectedTab;
            set { _selectedTab = value; Rebuild(); }
        }

        bool TabShown(KryptonRibbonTab t)
        {
            if (!t.Visible) return false;
            if (string.IsNullOrEmpty(t.ContextName)) return true;
            return _selectedContext.Split(',').Any(c => c.Trim() == t.ContextName);
        }

        void ISupportInitialize.BeginInit() => _initializing = true;
        void ISupportInitialize.EndInit() { _initializing = false; Rebuild(); }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            if (ButtonSpecs != null) _specs.Width = 4 + ButtonSpecs.Where(s => s.Visible).Sum(s => s.Button.Width);
            base.OnLayout(levent);
        }

        void Rebuild()
        {
            if (_initializing) return;
            SuspendLayout();
            _strip.Controls.Clear();
            _strip.Controls.Add(RibbonAppButton.Button);
            // Below is handled like Above in this stub, so the QAT buttons go into the tab strip
            // either way. The real ribbon draws a QAT set to Below in a bar under the ribbon.
            if (QATLocation != QATLocation.Hidden)
                foreach (var q in QATButtons.OfType<KryptonRibbonQATButton>()) _strip.Controls.Add(q.Button);
            var shown = RibbonTabs.Where(TabShown).ToList();
            if (_selectedTab == null || !shown.Contains(_selectedTab)) _selectedTab = shown.FirstOrDefault();
            foreach (var t in shown)
            {
                if (!_tabButtons.TryGetValue(t, out var b))
                {
                    var tab = t;
                    b = new Button { AutoSize = true, FlatStyle = FlatStyle.Flat, Margin = new Padding(2, 2, 0, 0) };
                    b.FlatAppearance.BorderSize = 0;
                    b.Click += (s, e) => { if (_selectedTab == tab) MinimizedMode = !MinimizedMode; else SelectedTab = tab; };
                    _tabButtons[t] = b;
                }
                b.Text = t.Text;
                var ctx = RibbonContexts.FirstOrDefault(c => c.ContextName == t.ContextName && !string.IsNullOrEmpty(t.ContextName));
                b.BackColor = t == _selectedTab ? SystemColors.ControlLightLight : ctx != null ? ctx.ContextColor : SystemColors.Control;
                b.Font = new Font(Font, t == _selectedTab ? FontStyle.Bold : FontStyle.Regular);
                _strip.Controls.Add(b);
            }
            _groups.Controls.Clear();
            if (_selectedTab != null)
                foreach (var g in _selectedTab.Groups) _groups.Controls.Add(g.Compose());
            ResumeLayout(true);
        }
    }

    public partial class KryptonRibbonTab : Component
    {
        public string Text { get; set; } = "";
        public string ContextName { get; set; } = "";
        /// <summary>
        /// Neither the ribbon nor the tab watches Text, Visible or Groups here. Changes made after
        /// the tab is shown appear only at the next Rebuild, which runs on a tab, context or QAT
        /// collection change or when SelectedTab, SelectedContext or QATLocation is set. The real
        /// ribbon redraws at once.
        /// </summary>
        public bool Visible { get; set; } = true;
        public RibbonCollection<KryptonRibbonGroup> Groups { get; } = new RibbonCollection<KryptonRibbonGroup>();
    }

    public partial class KryptonRibbonGroup : Component
    {
        readonly FlowLayoutPanel _panel = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoSize = true, BorderStyle = BorderStyle.FixedSingle, Margin = new Padding(2) };
        readonly FlowLayoutPanel _items = new FlowLayoutPanel { WrapContents = false, AutoSize = true, Margin = Padding.Empty };
        readonly FlowLayoutPanel _caption = new FlowLayoutPanel { WrapContents = false, AutoSize = true, Margin = Padding.Empty };
        readonly Label _label = new Label { AutoSize = true, ForeColor = SystemColors.GrayText };
        readonly Button _launcher = new Button { Text = "\u2198", Width = 18, Height = 16, FlatStyle = FlatStyle.Flat, Margin = Padding.Empty };
        string _line1 = "", _line2 = "";
        bool _visible = true, _launcherShown = true;

        public KryptonRibbonGroup()
        {
            _items.MinimumSize = new Size(0, 96);
            _launcher.FlatAppearance.BorderSize = 0;
            _launcher.Click += (s, e) => DialogBoxLauncherClick?.Invoke(this, EventArgs.Empty);
            _caption.Controls.Add(_label);
            _caption.Controls.Add(_launcher);
            _panel.Controls.Add(_items);
            _panel.Controls.Add(_caption);
        }

        public RibbonCollection<KryptonRibbonGroupContainer> Items { get; } = new RibbonCollection<KryptonRibbonGroupContainer>();
        public event EventHandler DialogBoxLauncherClick;
        public string TextLine1 { get => _line1; set { _line1 = value ?? ""; _label.Text = (_line1 + " " + _line2).Trim(); } }
        public string TextLine2 { get => _line2; set { _line2 = value ?? ""; _label.Text = (_line1 + " " + _line2).Trim(); } }
        public bool DialogBoxLauncher { get => _launcherShown; set { _launcherShown = value; _launcher.Visible = value; } }
        public bool Visible { get => _visible; set { _visible = value; _panel.Visible = value; } }

        internal Control Compose()
        {
            _items.Controls.Clear();
            foreach (var c in Items) _items.Controls.Add(c.Compose());
            return _panel;
        }
    }

    public abstract partial class KryptonRibbonGroupContainer : Component
    {
        bool _visible = true;
        internal abstract Control Compose();
        internal Control Control;
        public bool Visible { get => _visible; set { _visible = value; if (Control != null) Control.Visible = value; } }
    }

    public partial class KryptonRibbonGroupSeparator : KryptonRibbonGroupContainer
    {
        internal override Control Compose() => Control ?? (Control = new Label { BorderStyle = BorderStyle.Fixed3D, Width = 2, Height = 90, Visible = Visible });
    }

    // Triple: items side by side and large; Lines (or a triple kept to Medium/Small): items stacked and small.
    public partial class KryptonRibbonGroupTriple : KryptonRibbonGroupContainer
    {
        public RibbonCollection<KryptonRibbonGroupItem> Items { get; } = new RibbonCollection<KryptonRibbonGroupItem>();
        public GroupItemSize MaximumSize { get; set; } = GroupItemSize.Large;
        /// <summary>
        /// MinimumSize is stored but never read in this stub, so a triple never shrinks when the
        /// ribbon gets narrow. The real ribbon reduces items toward this size as width runs short.
        /// </summary>
        public GroupItemSize MinimumSize { get; set; } = GroupItemSize.Small;
        internal override Control Compose() => ComposeItems(this, Items, MaximumSize == GroupItemSize.Large);

        internal static Control ComposeItems(KryptonRibbonGroupContainer owner, IEnumerable<KryptonRibbonGroupItem> items, bool large)
        {
            var p = owner.Control as FlowLayoutPanel;
            if (p == null)
                owner.Control = p = new FlowLayoutPanel { AutoSize = true, Margin = new Padding(1), Visible = owner.Visible, WrapContents = false };
            p.FlowDirection = large ? FlowDirection.LeftToRight : FlowDirection.TopDown;
            p.Controls.Clear();
            foreach (var i in items) p.Controls.Add(i.Compose(large));
            return p;
        }
    }

    public partial class KryptonRibbonGroupLines : KryptonRibbonGroupContainer
    {
        public RibbonCollection<KryptonRibbonGroupItem> Items { get; } = new RibbonCollection<KryptonRibbonGroupItem>();
        public GroupItemSize MaximumSize { get; set; } = GroupItemSize.Large;
        public GroupItemSize MinimumSize { get; set; } = GroupItemSize.Small;
        internal override Control Compose() => KryptonRibbonGroupTriple.ComposeItems(this, Items, false);
    }

    public abstract partial class KryptonRibbonGroupItem : Component
    {
        bool _visible = true, _enabled = true;
        internal abstract Control Control { get; }
        internal virtual Control Compose(bool large) => Control;
        public object Tag { get; set; }
        public bool Visible { get => _visible; set { _visible = value; Control.Visible = value; } }
        public bool Enabled { get => _enabled; set { _enabled = value; Control.Enabled = value; } }
    }

    public partial class KryptonRibbonGroupButton : KryptonRibbonGroupItem
    {
        readonly Button _button = new Button { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, FlatStyle = FlatStyle.Flat, Margin = new Padding(1) };
        readonly Button _arrow = new Button { Text = "\u25BE", Width = 16, FlatStyle = FlatStyle.Flat, Margin = new Padding(0, 1, 1, 1) };
        readonly FlowLayoutPanel _split = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = Padding.Empty };
        string _line1 = "", _line2 = "";
        Image _small, _large;
        bool _checked, _isLarge;
        GroupButtonType _type;

        public KryptonRibbonGroupButton()
        {
            _button.FlatAppearance.BorderSize = 0;
            _arrow.FlatAppearance.BorderSize = 0;
            _button.Click += (s, e) =>
            {
                if (_type == GroupButtonType.DropDown) { ShowDropDown(); return; }
                if (_type == GroupButtonType.Check) Checked = !Checked;
                Click?.Invoke(this, EventArgs.Empty);
            };
            _arrow.Click += (s, e) => ShowDropDown();
            _split.Controls.Add(_button);
            _split.Controls.Add(_arrow);
        }

        internal override Control Control => _split;
        public event EventHandler Click;
        public event EventHandler<ContextMenuArgs> DropDown;
        public KryptonContextMenu KryptonContextMenu { get; set; }
        /// <summary>
        /// Both tooltip properties are ignored in this stub, so group buttons show no tooltip. The
        /// real ribbon uses them to show a tooltip for the button.
        /// </summary>
        public Image ToolTipImage { get; set; }
        public LabelStyle ToolTipStyle { get; set; }
        public string TextLine1 { get => _line1; set { _line1 = value ?? ""; Refresh(); } }
        public string TextLine2 { get => _line2; set { _line2 = value ?? ""; Refresh(); } }
        public Image ImageSmall { get => _small; set { _small = value; Refresh(); } }
        public Image ImageLarge { get => _large; set { _large = value; Refresh(); } }
        public bool Checked { get => _checked; set { _checked = value; Refresh(); } }
        public GroupButtonType ButtonType { get => _type; set { _type = value; Refresh(); } }

        internal override Control Compose(bool large) { _isLarge = large; Refresh(); return Control; }

        void ShowDropDown()
        {
            var a = new ContextMenuArgs(KryptonContextMenu);
            DropDown?.Invoke(this, a);
            if (!a.Cancel && KryptonContextMenu != null)
                KryptonContextMenu.Show(Control, Control.PointToScreen(new Point(0, Control.Height)));
        }

        void Refresh()
        {
            string text = _line1 + (_line2.Length > 0 ? (_isLarge ? "\n" : " ") + _line2 : "");
            _button.Text = text + (_type == GroupButtonType.DropDown ? " \u25BE" : "");
            _button.Image = _isLarge ? (_large ?? _small) : (_small ?? (_large == null ? null : new Bitmap(_large, 16, 16)));
            _button.TextImageRelation = _isLarge ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            _button.BackColor = _checked && _type == GroupButtonType.Check ? SystemColors.GradientActiveCaption : SystemColors.Control;
            _arrow.Visible = _type == GroupButtonType.Split;
        }
    }

    public partial class KryptonRibbonGroupLabel : KryptonRibbonGroupItem
    {
        readonly Label _label = new Label { Height = 22, TextAlign = ContentAlignment.MiddleRight, ImageAlign = ContentAlignment.MiddleLeft, Margin = new Padding(2) };
        string _line1 = "", _line2 = "";
        internal override Control Control => _label;
        public string TextLine1 { get => _line1; set { _line1 = value ?? ""; Refresh(); } }
        public string TextLine2 { get => _line2; set { _line2 = value ?? ""; Refresh(); } }
        public Image ImageSmall { get => _label.Image; set { _label.Image = value; Refresh(); } }
        void Refresh()
        {
            _label.Text = (_line1 + " " + _line2).Trim();
            _label.Width = TextRenderer.MeasureText(_label.Text, _label.Font).Width + (_label.Image != null ? 22 : 4);
        }
    }

    // The inputs wrap a live Krypton control, kept while the ribbon shows other tabs.
    public partial class KryptonRibbonGroupTextBox : KryptonRibbonGroupItem
    {
        readonly KryptonTextBox _box = new KryptonTextBox { Width = 120, Margin = new Padding(2) };
        public KryptonRibbonGroupTextBox()
        {
            _box.KeyPress += (s, e) => KeyPress?.Invoke(this, e);
            _box.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
            _box.TextChanged += (s, e) => TextChanged?.Invoke(this, e);
        }
        internal override Control Control => _box;
        public KryptonTextBox TextBox => _box;
        public ButtonSpecCollection<ButtonSpecAny> ButtonSpecs => _box.ButtonSpecs;
        public string Text { get => _box.Text; set => _box.Text = value; }
        public Size MinimumSize { get => _box.MinimumSize; set { _box.MinimumSize = value; if (_box.Width < value.Width) _box.Width = value.Width; } }
        public Size MaximumSize { get => _box.MaximumSize; set => _box.MaximumSize = value; }
        public event KeyPressEventHandler KeyPress;
        public event KeyEventHandler KeyUp;
        public event EventHandler TextChanged;
    }

    public partial class KryptonRibbonGroupComboBox : KryptonRibbonGroupItem
    {
        readonly KryptonComboBox _combo = new KryptonComboBox { Width = 120, Margin = new Padding(2), BindingContext = new BindingContext() };
        public KryptonRibbonGroupComboBox()
        {
            _combo.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e);
        }
        internal override Control Control => _combo;
        public KryptonComboBox ComboBox => _combo;
        public event EventHandler SelectedIndexChanged;
        public ComboBox.ObjectCollection Items => _combo.Items;
        public string Text { get => _combo.Text; set => _combo.Text = value; }
        public ComboBoxStyle DropDownStyle { get => _combo.DropDownStyle; set => _combo.DropDownStyle = value; }
        public int DropDownWidth { get => _combo.DropDownWidth; set => _combo.DropDownWidth = value; }
        public bool FormattingEnabled { get => _combo.FormattingEnabled; set => _combo.FormattingEnabled = value; }
        public bool Sorted { get => _combo.Sorted; set => _combo.Sorted = value; }
        public AutoCompleteMode AutoCompleteMode { get => _combo.AutoCompleteMode; set => _combo.AutoCompleteMode = value; }
        public AutoCompleteSource AutoCompleteSource { get => _combo.AutoCompleteSource; set => _combo.AutoCompleteSource = value; }
        public Size MinimumSize { get => _combo.MinimumSize; set { _combo.MinimumSize = value; if (_combo.Width < value.Width) _combo.Width = value.Width; } }
        public Size MaximumSize { get => _combo.MaximumSize; set => _combo.MaximumSize = value; }
        public object DataSource { get => _combo.DataSource; set => _combo.DataSource = value; }
        public string DisplayMember { get => _combo.DisplayMember; set => _combo.DisplayMember = value; }
        public string ValueMember { get => _combo.ValueMember; set => _combo.ValueMember = value; }
        public int SelectedIndex { get => _combo.SelectedIndex; set => _combo.SelectedIndex = value; }
        public object SelectedItem { get => _combo.SelectedItem; set => _combo.SelectedItem = value; }
        public object SelectedValue { get => _combo.SelectedValue; set => _combo.SelectedValue = value; }
    }

    // Value keeps any date (DateTime.MinValue too); the picker shows it clamped to its range.
    public partial class KryptonRibbonGroupDateTimePicker : KryptonRibbonGroupItem
    {
        readonly KryptonDateTimePicker _picker = new KryptonDateTimePicker { Width = 120, Margin = new Padding(2) };
        DateTime _value = DateTime.Now;
        bool _setting;
        public KryptonRibbonGroupDateTimePicker() { _picker.ValueChanged += (s, e) => { if (!_setting) _value = _picker.Value; }; }
        internal override Control Control => _picker;
        public DateTime CalendarTodayDate { get => _picker.CalendarTodayDate; set => _picker.CalendarTodayDate = value; }
        public DateTimePickerFormat Format { get => _picker.Format; set => _picker.Format = value; }
        public Size MinimumSize { get => _picker.MinimumSize; set { _picker.MinimumSize = value; if (_picker.Width < value.Width) _picker.Width = value.Width; } }
        public Size MaximumSize { get => _picker.MaximumSize; set => _picker.MaximumSize = value; }
        public DateTime Value
        {
            get => _value;
            set
            {
                _value = value;
                _setting = true;
                _picker.Value = value < _picker.MinDate ? _picker.MinDate : value > _picker.MaxDate ? _picker.MaxDate : value;
                _setting = false;
            }
        }
    }

    public partial class KryptonRibbonQATButton : Component
    {
        internal readonly Button Button = new Button { Size = new Size(24, 24), FlatStyle = FlatStyle.Flat, Margin = new Padding(1, 2, 1, 0) };
        bool _visible = true;
        string _text = "";
        public KryptonRibbonQATButton()
        {
            Button.FlatAppearance.BorderSize = 0;
            Button.Click += (s, e) => Click?.Invoke(this, EventArgs.Empty);
        }
        public event EventHandler Click;
        public LabelStyle ToolTipStyle { get; set; }
        public object Tag { get; set; }
        public Image Image { get => Button.Image; set { Button.Image = value; Button.Text = value == null ? _text : ""; } }
        /// <summary>
        /// In this stub the text is shown on the button whenever it has no image. The real QAT
        /// shows only the image and uses the text elsewhere.
        /// </summary>
        public string Text { get => _text; set { _text = value ?? ""; if (Button.Image == null) Button.Text = _text; } }
        public bool Enabled { get => Button.Enabled; set => Button.Enabled = value; }
        public bool Visible { get => _visible; set { _visible = value; Button.Visible = value; } }
    }

    public partial class KryptonGalleryRange : Component { }
}
