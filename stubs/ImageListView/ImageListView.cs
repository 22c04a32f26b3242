// Stand-in for Manina.Windows.Forms ImageListView (not served): an owner-drawn, scrollable thumbnail list with sort, groups, selection and clicks.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Manina.Windows.Forms
{
    public enum SortOrder { Ascending, Descending }
    public enum CacheMode { OnDemand }
    public enum ColumnType { Name }

    public partial class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(ImageListViewItem item, MouseButtons buttons) { Item = item; Buttons = buttons; }
        public ImageListViewItem Item { get; }
        public MouseButtons Buttons { get; }
    }

    public partial class ImageListView : Control
    {
        static readonly Size ItemMargin = new Size(2, 4);
        readonly List<KeyValuePair<Rectangle, string>> headers = new List<KeyValuePair<Rectangle, string>>();
        ImageListViewRenderer renderer;
        Size thumbnailSize = new Size(96, 96);
        bool layoutDirty = true;

        public ImageListView()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            Items = new ImageListViewItemCollection(this);
            Columns = new ImageListViewColumnHeaderCollection();
            VScrollBar = new VScrollBar { Dock = DockStyle.Right };
            VScrollBar.ValueChanged += (s, e) => Invalidate();
            Controls.Add(VScrollBar);
            BackColor = SystemColors.Window;
            SetRenderer(new ImageListViewRenderer());
        }

        public event EventHandler<ItemClickEventArgs> ItemClick;
        public event EventHandler<ItemClickEventArgs> ItemDoubleClick;

        public ImageListViewItemCollection Items { get; }
        public ImageListViewColumnHeaderCollection Columns { get; }
        public VScrollBar VScrollBar { get; }
        public List<ImageListViewItem> SelectedItems => Items.Where(i => i.Selected).ToList();
        public int SortColumn { get; set; } = -1;
        public int GroupColumn { get; set; } = -1;
        public SortOrder SortOrder { get; set; } = SortOrder.Ascending;
        public SortOrder GroupOrder { get; set; } = SortOrder.Ascending;
        public bool MultiSelect { get; set; }
        public Size ThumbnailSize { get => thumbnailSize; set { thumbnailSize = value; OnResize(); } }

        // Looks and cache settings: accepted and ignored.
        public CacheMode CacheMode { get; set; }
        public string CacheLimit { get; set; }
        public bool ShellIconFallback { get; set; }
        public bool ScrollBars { get; set; }
        public bool UseWIC { get; set; }
        public bool IntegralScroll { get; set; }
        public bool AllowCheckBoxClick { get; set; }
        public bool AllowColumnClick { get; set; }
        public bool AllowColumnResize { get; set; }
        public bool AllowDuplicateFileNames { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public Image DefaultImage { get; set; }
        public Image ErrorImage { get; set; }
        public string PersistentCacheDirectory { get; set; }
        public long PersistentCacheSize { get; set; }

        public void SetRenderer(ImageListViewRenderer r)
        {
            renderer = r;
            r.ImageListView = this;
            OnResize();
        }

        public void OnResize()
        {
            layoutDirty = true;
            Invalidate();
        }

        protected override void OnResize(EventArgs e)
        {
            layoutDirty = true;
            base.OnResize(e);
        }

        public void ClearSelection()
        {
            // This stub raises no event when the selection changes, here or on mouse and arrow-key
            // selection below. The library's ImageListView raises SelectionChanged.
            foreach (var i in Items) i.selected = false;
            Invalidate();
        }

        /// <summary>Orders Items by group (GroupColumn's grouper), then by SortColumn's comparer; -1 keeps the order of addition.</summary>
        public void Sort()
        {
            var sort = SortColumn >= 0 && SortColumn < Columns.Count ? Columns[SortColumn] : null;
            var group = GroupColumn >= 0 && GroupColumn < Columns.Count ? Columns[GroupColumn] : null;
            var infos = new Dictionary<ImageListViewItem, global::ImageListView.GroupInfo>();
            foreach (var i in Items)
            {
                infos[i] = group == null ? null : group.Grouper != null ? group.Grouper.GetGroupInfo(i) : new global::ImageListView.GroupInfo(i.SubItems[group.Key].Text, 0);
                i.GroupName = infos[i]?.Name ?? (group == null ? null : "");
            }
            IOrderedEnumerable<ImageListViewItem> q = Items.list.OrderBy(i => 0);
            if (group != null)
                q = GroupOrder == SortOrder.Descending
                    ? q.ThenByDescending(i => infos[i].Order).ThenByDescending(i => i.GroupName)
                    : q.ThenBy(i => infos[i].Order).ThenBy(i => i.GroupName);
            if (sort != null)
            {
                IComparer<ImageListViewItem> c = sort.Comparer ?? Comparer<ImageListViewItem>.Create((x, y) => string.Compare(x.SubItems[sort.Key].Text, y.SubItems[sort.Key].Text, StringComparison.CurrentCulture));
                q = SortOrder == SortOrder.Descending ? q.ThenByDescending(i => i, c) : q.ThenBy(i => i, c);
            }
            var sorted = q.ThenBy(i => i.seq).ToList();
            Items.list.Clear();
            Items.list.AddRange(sorted);
            OnResize();
        }

        public void EnsureVisible(int index)
        {
            if (layoutDirty) DoLayout();
            var b = Items[index].Bounds;
            int top = VScrollBar.Value, h = ClientSize.Height;
            if (b.Top - ItemMargin.Height < top) ScrollTo(b.Top - ItemMargin.Height);
            else if (b.Bottom + ItemMargin.Height > top + h) ScrollTo(b.Bottom + ItemMargin.Height - h);
        }

        void ScrollTo(int value)
        {
            VScrollBar.Value = Math.Max(0, Math.Min(value, VScrollBar.Maximum - VScrollBar.LargeChange + 1));
        }

        void DoLayout()
        {
            layoutDirty = false;
            headers.Clear();
            Size item = renderer.MeasureItem(thumbnailSize);
            Size cell = item + ItemMargin + ItemMargin;
            int width = ClientSize.Width - VScrollBar.Width;
            int headerHeight = Font.Height + 8;
            int perRow = Math.Max(1, width / cell.Width);
            int x = 0, y = 0;
            string group = null;
            foreach (var i in Items)
            {
                if (i.GroupName != null && i.GroupName != group)
                {
                    if (x > 0) { x = 0; y += cell.Height; }
                    headers.Add(new KeyValuePair<Rectangle, string>(new Rectangle(0, y, width, headerHeight), i.GroupName));
                    y += headerHeight;
                }
                group = i.GroupName;
                i.Bounds = new Rectangle(x * cell.Width + ItemMargin.Width, y + ItemMargin.Height, item.Width, item.Height);
                if (++x == perRow) { x = 0; y += cell.Height; }
            }
            if (x > 0) y += cell.Height;
            VScrollBar.Maximum = Math.Max(0, y - 1);
            VScrollBar.LargeChange = Math.Max(1, ClientSize.Height);
            VScrollBar.SmallChange = Math.Max(1, cell.Height / 4);
            VScrollBar.Enabled = y > ClientSize.Height;
            ScrollTo(VScrollBar.Value);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (layoutDirty) DoLayout();
            e.Graphics.Clear(BackColor);
            int offset = VScrollBar.Value;
            foreach (var h in headers)
            {
                var r = h.Key;
                r.Offset(0, -offset);
                if (r.IntersectsWith(e.ClipRectangle)) renderer.DrawGroupHeader(e.Graphics, h.Value, r);
            }
            foreach (var i in Items)
            {
                var r = i.Bounds;
                r.Offset(0, -offset);
                if (r.IntersectsWith(e.ClipRectangle)) renderer.DrawItem(e.Graphics, i, r);
            }
        }

        ImageListViewItem ItemAt(Point p)
        {
            if (layoutDirty) DoLayout();
            p.Offset(0, VScrollBar.Value);
            return Items.FirstOrDefault(i => i.Bounds.Contains(p));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            Focus();
            var item = ItemAt(e.Location);
            if (item != null)
            {
                if (MultiSelect && (ModifierKeys & Keys.Control) != 0)
                    item.selected = !item.selected;
                else
                {
                    foreach (var i in Items) i.selected = false;
                    item.selected = true;
                }
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var item = ItemAt(e.Location);
            if (item != null) ItemClick?.Invoke(this, new ItemClickEventArgs(item, e.Button));
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var item = ItemAt(e.Location);
            if (item != null) ItemDoubleClick?.Invoke(this, new ItemClickEventArgs(item, e.Button));
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            ScrollTo(VScrollBar.Value - e.Delta / 120 * VScrollBar.SmallChange * 3);
            base.OnMouseWheel(e);
        }

        protected override bool IsInputKey(Keys keyData)
        {
            Keys k = keyData & Keys.KeyCode;
            return k == Keys.Up || k == Keys.Down || k == Keys.Left || k == Keys.Right || base.IsInputKey(keyData);
        }

        /// <summary>Arrow keys move the selection before KeyDown is raised, so handlers see the new item.</summary>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            bool vertical = e.KeyCode == Keys.Up || e.KeyCode == Keys.Down;
            int step = e.KeyCode == Keys.Left || e.KeyCode == Keys.Up ? -1 : e.KeyCode == Keys.Right || e.KeyCode == Keys.Down ? 1 : 0;
            if (step != 0 && Items.Count > 0)
            {
                if (layoutDirty) DoLayout();
                int current = Items.list.FindIndex(i => i.Selected);
                int next = current < 0 ? 0 : Math.Max(0, Math.Min(Items.Count - 1, current + step));
                if (current >= 0 && vertical)
                {
                    // The nearest item by column on the next row up or down, across group headers.
                    var b = Items[current].Bounds;
                    var row = Items.Where(i => step > 0 ? i.Bounds.Y > b.Y : i.Bounds.Y < b.Y).OrderBy(i => Math.Abs(i.Bounds.Y - b.Y)).ThenBy(i => Math.Abs(i.Bounds.X - b.X)).FirstOrDefault();
                    next = row == null ? current : Items.list.IndexOf(row);
                }
                ClearSelection();
                Items[next].selected = true;
                EnsureVisible(next);
            }
            base.OnKeyDown(e);
        }
    }
}
