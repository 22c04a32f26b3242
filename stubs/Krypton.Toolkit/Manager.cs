// Stand-in for ComponentFactory.Krypton.Toolkit (not served): manager, palette, command, message and input boxes, bread crumb.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonPalette : PaletteBase
    {
        /// <summary>
        /// This palette adds nothing to PaletteBase, whereas Krypton's KryptonPalette carries its
        /// own editable colours and styles that override a base palette.
        /// </summary>
        public KryptonPalette() { }
        public KryptonPalette(IContainer container) { container?.Add(this); }
    }

    public partial class GlobalStrings
    {
        public string OK { get; set; } = "OK";
        public string Cancel { get; set; } = "Cancel";
        public string Yes { get; set; } = "Yes";
        public string No { get; set; } = "No";
        public string Abort { get; set; } = "Abort";
        public string Retry { get; set; } = "Retry";
        public string Ignore { get; set; } = "Ignore";
        public string Close { get; set; } = "Close";
        public string Today { get; set; } = "Today";
    }

    // Holds the global palette; a change raises GlobalPaletteChanged.
    public partial class KryptonManager : Component
    {
        static IPalette _palette;
        static PaletteModeManager _mode = PaletteModeManager.Office2007Blue;
        static readonly PaletteBase _system = new PaletteBase();
        public KryptonManager() { }
        public KryptonManager(IContainer container) { container?.Add(this); }
        public static event EventHandler GlobalPaletteChanged;
        /// <summary>
        /// With no custom palette, this returns the same plain PaletteBase whatever
        /// GlobalPaletteMode holds. Krypton instead returns the built-in palette for the selected
        /// mode.
        /// </summary>
        public static IPalette CurrentGlobalPalette => _palette ?? _system;
        public static GlobalStrings Strings { get; } = new GlobalStrings();
        public GlobalStrings GlobalStrings => Strings;
        public IPalette GlobalPalette
        {
            get => _palette;
            set { if (_palette == value) return; _palette = value; GlobalPaletteChanged?.Invoke(this, EventArgs.Empty); }
        }
        public PaletteModeManager GlobalPaletteMode
        {
            get => _palette != null ? PaletteModeManager.Custom : _mode;
            set
            {
                if (value == PaletteModeManager.Custom) return;
                _mode = value; _palette = null;
                GlobalPaletteChanged?.Invoke(this, EventArgs.Empty);
            }
        }
    }

    public partial class KryptonCommand : Component
    {
        /// <summary>
        /// These are plain properties: changing Text, ImageSmall, Enabled or Checked raises no
        /// change notification in this stub. Krypton's command notifies the controls bound to it.
        /// </summary>
        public string Text { get; set; }
        public Image ImageSmall { get; set; }
        public bool Enabled { get; set; } = true;
        public bool Checked { get; set; }
        public event EventHandler Execute;
        public void PerformExecute() { if (Enabled) Execute?.Invoke(this, EventArgs.Empty); }
    }

    // A modal box whose buttons carry the global strings; returns the button the user pressed.
    public static partial class KryptonMessageBox
    {
        public static DialogResult Show(string text) => Show(null, text, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(string text, string caption) => Show(null, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => Show(null, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => Show(null, text, caption, buttons, icon, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton) => Show(null, text, caption, buttons, icon, defaultButton);
        public static DialogResult Show(IWin32Window owner, string text) => Show(owner, text, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(IWin32Window owner, string text, string caption) => Show(owner, text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons) => Show(owner, text, caption, buttons, MessageBoxIcon.None, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) => Show(owner, text, caption, buttons, icon, MessageBoxDefaultButton.Button1);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton, MessageBoxOptions options) => Show(owner, text, caption, buttons, icon, defaultButton);
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton)
        {
            var g = KryptonManager.Strings;
            DialogResult[] results;
            switch (buttons)
            {
                case MessageBoxButtons.OKCancel: results = new[] { DialogResult.OK, DialogResult.Cancel }; break;
                case MessageBoxButtons.AbortRetryIgnore: results = new[] { DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore }; break;
                case MessageBoxButtons.YesNoCancel: results = new[] { DialogResult.Yes, DialogResult.No, DialogResult.Cancel }; break;
                case MessageBoxButtons.YesNo: results = new[] { DialogResult.Yes, DialogResult.No }; break;
                case MessageBoxButtons.RetryCancel: results = new[] { DialogResult.Retry, DialogResult.Cancel }; break;
                default: results = new[] { DialogResult.OK }; break;
            }
            Icon ic = icon == MessageBoxIcon.Error ? SystemIcons.Error : icon == MessageBoxIcon.Warning ? SystemIcons.Warning : icon == MessageBoxIcon.Question ? SystemIcons.Question : icon == MessageBoxIcon.Information ? SystemIcons.Information : null;
            using (var f = new Form { Text = caption ?? "", FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false, StartPosition = FormStartPosition.CenterParent })
            {
                int x = 12;
                if (ic != null) { f.Controls.Add(new PictureBox { Image = ic.ToBitmap(), Location = new Point(12, 12), Size = new Size(32, 32) }); x = 56; }
                var l = new Label { Text = text ?? "", Location = new Point(x, 14), AutoSize = true, MaximumSize = new Size(500, 0) };
                f.Controls.Add(l);
                var ls = l.GetPreferredSize(new Size(500, 0));
                int w = Math.Max(x + ls.Width + 12, results.Length * 86 + 12), top = Math.Max(52, 14 + ls.Height + 16);
                f.ClientSize = new Size(w, top + 36);
                for (int i = 0; i < results.Length; i++)
                {
                    var r = results[i];
                    var b = new Button { DialogResult = r, Size = new Size(80, 26), Location = new Point(w - (results.Length - i) * 86, top), Text = r == DialogResult.OK ? g.OK : r == DialogResult.Cancel ? g.Cancel : r == DialogResult.Yes ? g.Yes : r == DialogResult.No ? g.No : r == DialogResult.Abort ? g.Abort : r == DialogResult.Retry ? g.Retry : g.Ignore };
                    f.Controls.Add(b);
                    if (i == (int)defaultButton / 256) { f.AcceptButton = b; f.Shown += (s, e) => b.Select(); }
                }
                f.KeyPreview = Array.IndexOf(results, DialogResult.Cancel) >= 0 || results.Length == 1;
                f.KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape && f.KeyPreview) f.DialogResult = results.Length == 1 ? results[0] : DialogResult.Cancel; };
                // Like a system message box, one without an owner belongs to the active window and opens over it
                // (under Mono none is active after a dialog closes: then the last window shown by this thread).
                return f.ShowDialog(owner ?? Form.ActiveForm ?? Application.OpenForms.Cast<Form>().LastOrDefault(o => o.Visible && !o.InvokeRequired));
            }
        }
    }

    // Asks for one line of text; the answer, or "" when cancelled.
    public static partial class KryptonInputBox
    {
        public static string Show(string prompt) => Show(null, prompt, "", "");
        public static string Show(string prompt, string caption) => Show(null, prompt, caption, "");
        public static string Show(string prompt, string caption, string defaultResponse) => Show(null, prompt, caption, defaultResponse);
        public static string Show(IWin32Window owner, string prompt, string caption, string defaultResponse)
        {
            using (var f = new Form { Text = caption ?? "", FormBorderStyle = FormBorderStyle.FixedDialog, MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false, StartPosition = FormStartPosition.CenterParent, ClientSize = new Size(360, 110) })
            {
                var l = new Label { Text = prompt ?? "", Location = new Point(10, 10), Size = new Size(340, 30) };
                var t = new TextBox { Text = defaultResponse ?? "", Location = new Point(10, 44), Width = 340 };
                var ok = new Button { Text = Strings().OK, DialogResult = DialogResult.OK, Location = new Point(194, 76) };
                var cancel = new Button { Text = Strings().Cancel, DialogResult = DialogResult.Cancel, Location = new Point(275, 76) };
                f.Controls.AddRange(new Control[] { l, t, ok, cancel });
                f.AcceptButton = ok; f.CancelButton = cancel;
                return f.ShowDialog(owner) == DialogResult.OK ? t.Text : "";
            }
        }
        static GlobalStrings Strings() => KryptonManager.Strings;
    }

    public partial class KryptonBreadCrumbItem : Component
    {
        public KryptonBreadCrumbItem() { Items = new KryptonBreadCrumbItemCollection(this); }
        public string ShortText { get; set; } = "ListItem";
        public string LongText { get; set; }
        public Image Image { get; set; }
        public object Tag { get; set; }
        public KryptonBreadCrumbItem Parent { get; internal set; }
        public KryptonBreadCrumbItemCollection Items { get; }
        public override string ToString() => ShortText;
    }

    public partial class KryptonBreadCrumbItemCollection : Collection<KryptonBreadCrumbItem>
    {
        readonly KryptonBreadCrumbItem _owner;
        internal KryptonBreadCrumbItemCollection(KryptonBreadCrumbItem owner) { _owner = owner; }
        public void AddRange(KryptonBreadCrumbItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, KryptonBreadCrumbItem item) { item.Parent = _owner; base.InsertItem(index, item); }
    }

    // The path from the root to the selected item as buttons; each button drops down the children to pick one.
    public partial class KryptonBreadCrumb : FlowLayoutPanel, ISupportInitialize
    {
        KryptonBreadCrumbItem _selected;
        public KryptonBreadCrumb() { RootItem = new KryptonBreadCrumbItem(); WrapContents = false; }
        public KryptonBreadCrumbItem RootItem { get; }
        public event EventHandler SelectedItemChanged;
        public KryptonBreadCrumbItem SelectedItem
        {
            get => _selected;
            set { if (_selected == value) return; _selected = value; Rebuild(); SelectedItemChanged?.Invoke(this, EventArgs.Empty); }
        }
        void Rebuild()
        {
            Controls.Clear();
            var path = new System.Collections.Generic.List<KryptonBreadCrumbItem>();
            for (var i = _selected; i != null; i = i.Parent) path.Insert(0, i);
            foreach (var item in path)
            {
                var b = new Button { Text = item.ShortText + (item.Items.Count > 0 ? " >" : ""), AutoSize = true, Margin = Padding.Empty };
                var it = item;
                b.Click += (s, e) =>
                {
                    if (it.Items.Count == 0) { SelectedItem = it; return; }
                    var m = new ContextMenuStrip();
                    foreach (var c in it.Items) { var ch = c; m.Items.Add(c.ShortText, c.Image, (s2, e2) => SelectedItem = ch); }
                    m.Show(b, new Point(0, b.Height));
                };
                Controls.Add(b);
            }
        }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }
}
