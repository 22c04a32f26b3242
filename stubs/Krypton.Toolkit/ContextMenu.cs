// Stand-in for ComponentFactory.Krypton.Toolkit (not served): context menus and their items, shown through a ContextMenuStrip.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonContextMenuCollection : Collection<KryptonContextMenuItemBase>
    {
        public void AddRange(KryptonContextMenuItemBase[] items) { foreach (var i in items) Add(i); }
    }

    public partial class KryptonContextMenuItemCollection : KryptonContextMenuCollection { }

    // Builds a fresh ContextMenuStrip from the items each time it is shown, after Opening.
    public partial class KryptonContextMenu : Component
    {
        ContextMenuStrip _strip;
        public KryptonContextMenu() { }
        public KryptonContextMenu(IContainer container) { container?.Add(this); }
        public KryptonContextMenuCollection Items { get; } = new KryptonContextMenuCollection();
        public object Tag { get; set; }
        public Control Caller { get; private set; }
        /// <summary>
        /// In this stub PaletteMode, Palette and the State looks are only stored, and a plain
        /// ContextMenuStrip is shown, whereas Krypton draws its own styled popup from them.
        /// </summary>
        public PaletteMode PaletteMode { get; set; }
        public IPalette Palette { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public event CancelEventHandler Opening;
        public event EventHandler Opened;
        public event CancelEventHandler Closing;
        public event EventHandler Closed;

        public bool Show(Control caller) => Show(caller, Control.MousePosition);
        public bool Show(Point screenPt) => Show(null, screenPt);
        public bool Show(Control caller, Point screenPt)
        {
            Caller = caller;
            var c = new CancelEventArgs();
            Opening?.Invoke(this, c);
            if (c.Cancel) return false;
            Close();
            _strip = new ContextMenuStrip();
            KryptonContextMenuItemBase.Fill(_strip.Items, Items);
            _strip.Closing += (s, e) => { var ce = new CancelEventArgs(); Closing?.Invoke(this, ce); e.Cancel = ce.Cancel; };
            _strip.Closed += (s, e) => Closed?.Invoke(this, EventArgs.Empty);
            _strip.Show(screenPt);
            Opened?.Invoke(this, EventArgs.Empty);
            return true;
        }
        public void Close() { if (_strip != null && _strip.Visible) _strip.Close(); }
    }

    public abstract partial class KryptonContextMenuItemBase : Component
    {
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string ToolTipText { get; set; }
        internal abstract void AddTo(ToolStripItemCollection target);
        internal static void Fill(ToolStripItemCollection target, KryptonContextMenuCollection items)
        {
            foreach (var i in items) if (i.Visible) i.AddTo(target);
        }
    }

    // A group of items shown in line with the rest.
    public partial class KryptonContextMenuItems : KryptonContextMenuItemBase
    {
        public KryptonContextMenuItems() { }
        public KryptonContextMenuItems(KryptonContextMenuItemBase[] items) { Items.AddRange(items); }
        public KryptonContextMenuItemCollection Items { get; } = new KryptonContextMenuItemCollection();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        internal override void AddTo(ToolStripItemCollection target) => Fill(target, Items);
    }

    public partial class KryptonContextMenuItem : KryptonContextMenuItemBase
    {
        CheckState _checkState;
        public KryptonContextMenuItem() : this("MenuItem") { }
        public KryptonContextMenuItem(string initialText) : this(initialText, null, null) { }
        public KryptonContextMenuItem(string initialText, EventHandler clickHandler) : this(initialText, null, clickHandler) { }
        public KryptonContextMenuItem(string initialText, Image initialImage, EventHandler clickHandler)
        {
            Text = initialText;
            Image = initialImage;
            if (clickHandler != null) Click += clickHandler;
        }
        public string Text { get; set; }
        public Image Image { get; set; }
        /// <summary>
        /// In this stub ImageTransparentColor, AutoClose, StateNormal and StateCommon are only
        /// stored and affect neither drawing nor closing.
        /// </summary>
        public Color ImageTransparentColor { get; set; }
        public bool Enabled { get; set; } = true;
        public bool CheckOnClick { get; set; }
        public bool AutoClose { get; set; } = true;
        public bool SplitSubMenu { get; set; }
        public Keys ShortcutKeys { get; set; }
        public KryptonCommand KryptonCommand { get; set; }
        public KryptonContextMenuCollection Items { get; } = new KryptonContextMenuCollection();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public event EventHandler Click;
        public event EventHandler CheckedChanged;
        public event EventHandler CheckStateChanged;
        public bool Checked { get => _checkState != CheckState.Unchecked; set => CheckState = value ? CheckState.Checked : CheckState.Unchecked; }
        public CheckState CheckState
        {
            get => _checkState;
            set
            {
                if (_checkState == value) return;
                bool was = Checked;
                _checkState = value;
                CheckStateChanged?.Invoke(this, EventArgs.Empty);
                if (was != Checked) CheckedChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public void PerformClick()
        {
            if (!Enabled) return;
            if (CheckOnClick) Checked = !Checked;
            Click?.Invoke(this, EventArgs.Empty);
            KryptonCommand?.PerformExecute();
        }
        internal override void AddTo(ToolStripItemCollection target)
        {
            var m = new ToolStripMenuItem(Text, Image) { Enabled = Enabled, CheckState = _checkState, ShortcutKeys = ShortcutKeys, ToolTipText = ToolTipText };
            if (Items.Count > 0) Fill(m.DropDownItems, Items);
            if (Items.Count == 0 || SplitSubMenu) m.Click += (s, e) => PerformClick();
            target.Add(m);
        }
    }

    public partial class KryptonContextMenuHeading : KryptonContextMenuItemBase
    {
        public KryptonContextMenuHeading() : this("Heading") { }
        public KryptonContextMenuHeading(string initialText) { Text = initialText; }
        public string Text { get; set; }
        public Image Image { get; set; }
        public Color ImageTransparentColor { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        internal override void AddTo(ToolStripItemCollection target)
        {
            var l = new ToolStripLabel(Text, Image);
            l.Font = new Font(l.Font, FontStyle.Bold);
            target.Add(l);
        }
    }

    public partial class KryptonContextMenuSeparator : KryptonContextMenuItemBase
    {
        /// <summary>
        /// Horizontal is ignored in this stub, and every separator becomes a plain
        /// ToolStripSeparator.
        /// </summary>
        public bool Horizontal { get; set; } = true;
        internal override void AddTo(ToolStripItemCollection target) => target.Add(new ToolStripSeparator());
    }

    // The images of an ImageList, one entry each; choosing one sets SelectedIndex.
    public partial class KryptonContextMenuImageSelect : KryptonContextMenuItemBase
    {
        int _selected = -1;
        public ImageList ImageList { get; set; }
        public int ImageIndexStart { get; set; }
        public int ImageIndexEnd { get; set; } = -1;
        public int Padding { get; set; }
        public bool AutoClose { get; set; } = true;
        public event EventHandler SelectedIndexChanged;
        public int SelectedIndex
        {
            get => _selected;
            set { if (_selected == value) return; _selected = value; SelectedIndexChanged?.Invoke(this, EventArgs.Empty); }
        }
        /// <summary>
        /// In this stub each image becomes its own menu item titled by its key, whereas Krypton
        /// lays the images out as a grid; Padding and AutoClose are ignored here.
        /// </summary>
        internal override void AddTo(ToolStripItemCollection target)
        {
            if (ImageList == null) return;
            int last = ImageIndexEnd < 0 ? ImageList.Images.Count - 1 : Math.Min(ImageIndexEnd, ImageList.Images.Count - 1);
            for (int i = Math.Max(0, ImageIndexStart); i <= last; i++)
            {
                int idx = i;
                var m = new ToolStripMenuItem(ImageList.Images.Keys.Count > i ? ImageList.Images.Keys[i] : "", ImageList.Images[i]) { Checked = i == _selected };
                m.Click += (s, e) => SelectedIndex = idx;
                target.Add(m);
            }
        }
    }
}

namespace ComponentFactory.Krypton.Toolkit
{
    // Carries the menu about to be shown; Cancel keeps it closed.
    public partial class ContextMenuArgs : System.ComponentModel.CancelEventArgs
    {
        public ContextMenuArgs() { }
        public ContextMenuArgs(KryptonContextMenu kcm) { KryptonContextMenu = kcm; }
        public KryptonContextMenu KryptonContextMenu { get; set; }
    }
}
