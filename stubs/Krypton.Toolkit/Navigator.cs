// Stand-in for ComponentFactory.Krypton.Navigator (not served): pages and a navigator that shows the selected page under a strip of tabs.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace ComponentFactory.Krypton.Navigator
{
    public enum NavigatorMode { BarTabGroup, BarTabOnly, BarRibbonTabGroup, BarRibbonTabOnly, BarCheckButtonGroupOutside, BarCheckButtonGroupInside, BarCheckButtonGroupOnly, BarCheckButtonOnly, HeaderBarCheckButtonGroup, HeaderBarCheckButtonHeaderGroup, HeaderBarCheckButtonOnly, HeaderGroup, HeaderGroupTab, Group, Panel, OutlookFull, OutlookMini, StackCheckButtonGroup, StackCheckButtonHeaderGroup }
    [Flags]
    public enum KryptonPageFlags { None = 0, AllowPageDrag = 2, AllowPageReorder = 4, PageInOverflowBarForOutlookMode = 8, AllowConfigSave = 16, DockingAllowAutoHidden = 32, DockingAllowDocked = 64, DockingAllowFloating = 128, DockingAllowWorkspace = 256, DockingAllowNavigator = 512, DockingAllowClose = 1024, DockingAllowDropDown = 2048, All = 65534 }
    public enum MapKryptonPageImage { None, Small, Medium, Large, SmallMedium, SmallMediumLarge, MediumSmall, MediumLarge, LargeMedium, LargeMediumSmall, ToolTip }
    public enum BarItemSizing { Individual, SameHeight, SameWidth, SameWidthAndHeight }
    public enum ButtonDisplay { Hide, ShowDisabled, ShowEnabled, Logic }
    public enum ButtonDisplayLogic { None, Context, NextPrevious, ContextNextPrevious }
    public enum CloseButtonAction { None, RemovePage, RemovePageAndDispose, HidePage }

    public partial class KryptonPageEventArgs : EventArgs
    {
        public KryptonPageEventArgs(KryptonPage page, int index) { Item = page; Index = index; }
        public KryptonPage Item { get; }
        public int Index { get; }
    }

    // A page: a UserControl-like panel with the texts and images its tab shows.
    public partial class KryptonPage : UserControl
    {
        bool _visible = true;
        string _textTitle, _textDescription;
        Image _imageSmall;
        public KryptonPage() { Size = new Size(150, 100); }
        public KryptonPage(string text) : this() { Text = text; }
        public KryptonPage(string text, Image imageSmall, string uniqueName) : this(text) { ImageSmall = imageSmall; if (uniqueName != null) UniqueName = uniqueName; }
        [Browsable(true)] public override string Text { get => base.Text; set { base.Text = value; OwnerRefresh(); } }
        public string TextTitle { get => _textTitle ?? Text; set => _textTitle = value; }
        public string TextDescription { get => _textDescription ?? Text; set => _textDescription = value; }
        public Image ImageSmall { get => _imageSmall; set { _imageSmall = value; OwnerRefresh(); } }
        public Image ImageLarge { get; set; }
        public string UniqueName { get; set; } = Guid.NewGuid().ToString();
        public string ToolTipTitle { get; set; }
        public string ToolTipBody { get; set; }
        public LabelStyle ToolTipStyle { get; set; }
        public Size AutoHiddenSlideSize { get; set; } = new Size(200, 200);
        public int Flags { get; set; } = (int)KryptonPageFlags.All;
        public void ClearFlags(KryptonPageFlags flags) => Flags &= ~(int)flags;
        public KryptonNavigator KryptonNavigator { get; internal set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateSelected { get; } = new PaletteLook();
        // Whether the page is meant to be shown (its tab); inside a navigator only the selected page is on screen.
        public bool LastVisibleSet { get => _visible; set => Visible = value; }
        public new bool Visible
        {
            get => _visible;
            set
            {
                _visible = value;
                if (KryptonNavigator != null) KryptonNavigator.PageVisibleChanged(this);
                else base.Visible = value;
            }
        }
        internal void Show(bool on) => base.Visible = on;
        void OwnerRefresh() => KryptonNavigator?.RebuildTabs();
    }

    public partial class KryptonPageCollection : Collection<KryptonPage>
    {
        public event EventHandler<KryptonPageEventArgs> Inserted;
        public event EventHandler<KryptonPageEventArgs> Removed;
        public event EventHandler Cleared;
        public void AddRange(KryptonPage[] pages) { foreach (var p in pages) Add(p); }
        public KryptonPage this[string uniqueName] { get { foreach (var p in this) if (p.UniqueName == uniqueName || p.Name == uniqueName) return p; return null; } }
        protected override void InsertItem(int index, KryptonPage item) { base.InsertItem(index, item); Inserted?.Invoke(this, new KryptonPageEventArgs(item, index)); }
        protected override void RemoveItem(int index) { var p = this[index]; base.RemoveItem(index); Removed?.Invoke(this, new KryptonPageEventArgs(p, index)); }
        protected override void ClearItems() { var all = new List<KryptonPage>(this); base.ClearItems(); for (int i = 0; i < all.Count; i++) Removed?.Invoke(this, new KryptonPageEventArgs(all[i], i)); Cleared?.Invoke(this, EventArgs.Empty); }
    }

    public partial class ButtonSpecNavigator : ButtonSpec { }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class NavigatorBar
    {
        public MapKryptonPageImage BarMapImage { get; set; }
        public VisualOrientation BarOrientation { get; set; }
        public RelativePositionAlign ItemAlignment { get; set; }
        public BarItemSizing ItemSizing { get; set; }
        public TabBorderStyle TabBorderStyle { get; set; }
        public TabStyle TabStyle { get; set; }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class NavigatorButton
    {
        internal NavigatorButton(Control owner) { ButtonSpecs = new ButtonSpecCollection<ButtonSpecNavigator>(owner); }
        public ButtonSpecCollection<ButtonSpecNavigator> ButtonSpecs { get; }
        public ButtonDisplayLogic ButtonDisplayLogic { get; set; }
        public CloseButtonAction CloseButtonAction { get; set; }
        public ButtonDisplay CloseButtonDisplay { get; set; }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class NavigatorHeader
    {
        public bool HeaderVisiblePrimary { get; set; } = true;
        public bool HeaderVisibleSecondary { get; set; } = true;
        public HeaderStyle HeaderStylePrimary { get; set; }
        public HeaderStyle HeaderStyleSecondary { get; set; } = HeaderStyle.Secondary;
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class NavigatorToolTips
    {
        public bool AllowButtonSpecToolTips { get; set; }
        public bool AllowPageToolTips { get; set; }
    }

    // Shows one page at a time; the strip of tabs selects a page (like a TabControl).
    public partial class KryptonNavigator : Control, ISupportInitialize
    {
        readonly Panel _bar = new Panel { Dock = DockStyle.Top, Height = 26 };
        readonly FlowLayoutPanel _tabs = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, Margin = Padding.Empty };
        readonly Panel _client = new Panel { Dock = DockStyle.Fill };
        KryptonPage _selected;
        NavigatorMode _mode = NavigatorMode.BarTabGroup;

        public KryptonNavigator()
        {
            _bar.Controls.Add(_tabs);
            Controls.Add(_client);
            Controls.Add(_bar);
            Size = new Size(200, 150);
            Pages = new KryptonPageCollection();
            Pages.Inserted += (s, e) => OnPageInserted(e.Item);
            Pages.Removed += (s, e) => OnPageRemoved(e.Item);
            Button = new NavigatorButton(_bar);
        }

        public KryptonPageCollection Pages { get; }
        public NavigatorBar Bar { get; } = new NavigatorBar();
        public NavigatorButton Button { get; }
        public NavigatorToolTips ToolTips { get; } = new NavigatorToolTips();
        public NavigatorHeader Header { get; } = new NavigatorHeader();
        public PaletteBackStyle PageBackStyle { get; set; }
        public bool AllowTabFocus { get; set; }
        public bool AllowPageDrag { get; set; }
        public bool AllowPageReorder { get; set; }
        public PaletteMode PaletteMode { get; set; }
        public IPalette Palette { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public event EventHandler SelectedPageChanged;
        public event EventHandler<KryptonPageEventArgs> TabClicked;

        public NavigatorMode NavigatorMode
        {
            get => _mode;
            // Only Panel and Group hide the tab strip. Every other mode, including the Outlook,
            // stack and header modes, shows the same single strip of tabs in this stub. Krypton
            // draws stacked check buttons and headers for those modes.
            set { _mode = value; _bar.Visible = value != NavigatorMode.Panel && value != NavigatorMode.Group; }
        }

        public KryptonPage SelectedPage
        {
            get => _selected;
            set
            {
                if (value == _selected || (value != null && (!Pages.Contains(value) || !value.LastVisibleSet))) return; // a hidden page cannot be selected
                _selected = value;
                foreach (var p in Pages) p.Show(p == value);
                value?.BringToFront();
                UpdateTabs();
                OnSelectedPageChanged(EventArgs.Empty);
            }
        }

        public int SelectedIndex
        {
            get => _selected == null ? -1 : Pages.IndexOf(_selected);
            set => SelectedPage = value >= 0 && value < Pages.Count ? Pages[value] : null;
        }

        protected virtual void OnSelectedPageChanged(EventArgs e) => SelectedPageChanged?.Invoke(this, e);
        protected virtual void OnTabClicked(KryptonPageEventArgs e) => TabClicked?.Invoke(this, e);

        protected virtual void OnPageInserted(KryptonPage page)
        {
            if (page.KryptonNavigator != this) page.KryptonNavigator?.Pages.Remove(page);
            page.KryptonNavigator = this;
            page.Dock = DockStyle.Fill;
            page.Show(false);
            _client.Controls.Add(page);
            if (_selected == null && page.LastVisibleSet) SelectedPage = page; else RebuildTabs();
        }

        protected virtual void OnPageRemoved(KryptonPage page)
        {
            if (page.KryptonNavigator == this) page.KryptonNavigator = null;
            if (page.Parent == _client) _client.Controls.Remove(page);
            if (page == _selected) { _selected = null; SelectFirstVisible(); OnSelectedPageChanged(EventArgs.Empty); }
            RebuildTabs();
        }

        internal void PageVisibleChanged(KryptonPage page)
        {
            if (!page.LastVisibleSet && page == _selected) { _selected = null; page.Show(false); SelectFirstVisible(); OnSelectedPageChanged(EventArgs.Empty); }
            else if (page.LastVisibleSet && _selected == null) SelectedPage = page;
            RebuildTabs();
        }

        void SelectFirstVisible()
        {
            foreach (var p in Pages) if (p.LastVisibleSet) { SelectedPage = p; return; }
        }

        internal void RebuildTabs()
        {
            _tabs.SuspendLayout();
            foreach (Control c in _tabs.Controls) c.Dispose();
            _tabs.Controls.Clear();
            foreach (var p in Pages)
            {
                if (!p.LastVisibleSet) continue;
                var page = p;
                var tab = new RadioButton { Appearance = Appearance.Button, AutoSize = true, AutoCheck = false, Text = p.Text, Tag = p, Margin = new Padding(1, 1, 0, 0), TabStop = AllowTabFocus };
                // Of the Bar settings, RebuildTabs reads only BarMapImage, and only as None versus
                // anything else: every other value shows the small image. Krypton chooses a small,
                // medium or large image by the mapping and also applies BarOrientation,
                // ItemAlignment, ItemSizing, TabStyle and TabBorderStyle.
                if (p.ImageSmall != null && Bar.BarMapImage != MapKryptonPageImage.None) { tab.Image = p.ImageSmall; tab.TextImageRelation = TextImageRelation.ImageBeforeText; }
                tab.Click += (s, e) => { SelectedPage = page; OnTabClicked(new KryptonPageEventArgs(page, Pages.IndexOf(page))); };
                _tabs.Controls.Add(tab);
            }
            _tabs.ResumeLayout();
            UpdateTabs();
        }

        void UpdateTabs()
        {
            foreach (Control c in _tabs.Controls) if (c is RadioButton r) r.Checked = r.Tag == _selected;
        }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}

namespace ComponentFactory.Krypton.Navigator
{
    public partial class ShowContextMenuArgs : ContextMenuArgs
    {
        public ShowContextMenuArgs(KryptonPage page, int index) { Item = page; Index = index; }
        public KryptonPage Item { get; }
        public int Index { get; }
    }
}
