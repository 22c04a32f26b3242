// Stand-in for Manina.Windows.Forms ImageListView (not served): items, sub-items, column headers and the renderer base.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace Manina.Windows.Forms
{
    public partial class ImageListViewItem
    {
        internal ImageListView owner;
        internal int seq;
        internal bool selected;
        internal Rectangle Bounds;
        internal string GroupName;
        internal Image thumbnail;
        bool loaded;

        public ImageListViewItem(string fileName)
        {
            FileName = fileName;
        }

        public string FileName { get; }
        public string Text { get; set; }
        public object Tag { get; set; }
        public ImageListViewSubItemCollection SubItems { get; } = new ImageListViewSubItemCollection();

        public bool Selected
        {
            get => selected;
            set { selected = value; owner?.Invalidate(); }
        }

        /// <summary>The picture read from FileName on first use; Nothing (a blank placeholder) when the file is missing or unreadable.</summary>
        public Image ThumbnailImage
        {
            get
            {
                if (!loaded)
                {
                    loaded = true;
                    try
                    {
                        if (File.Exists(FileName))
                            using (var ms = new MemoryStream(File.ReadAllBytes(FileName)))
                            using (var img = Image.FromStream(ms))
                                thumbnail = new Bitmap(img);
                    }
                    catch (Exception) { thumbnail = null; }
                }
                return thumbnail;
            }
        }
    }

    public partial class ImageListViewItemCollection : IEnumerable<ImageListViewItem>
    {
        internal readonly List<ImageListViewItem> list = new List<ImageListViewItem>();
        readonly ImageListView owner;
        int nextSeq;

        internal ImageListViewItemCollection(ImageListView owner) { this.owner = owner; }

        public int Count => list.Count;
        public ImageListViewItem this[int index] => list[index];

        public void Add(ImageListViewItem item) => AddRange(new[] { item });

        public void AddRange(IEnumerable<ImageListViewItem> items)
        {
            foreach (var i in items)
            {
                i.owner = owner;
                i.seq = nextSeq++;
                list.Add(i);
            }
            owner.OnResize();
        }

        public void Clear()
        {
            foreach (var i in list) i.thumbnail?.Dispose();
            list.Clear();
            owner.OnResize();
        }

        public IEnumerator<ImageListViewItem> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class ImageListViewSubItem
    {
        public string Text { get; set; }
    }

    public partial class ImageListViewSubItemCollection
    {
        readonly Dictionary<string, ImageListViewSubItem> items = new Dictionary<string, ImageListViewSubItem>();

        public void Add(string key) => Add(key, null);
        public void Add(string key, string text) => items[key] = new ImageListViewSubItem { Text = text };
        public ImageListViewSubItem this[string key] => items[key];
    }

    public partial class ImageListViewColumnHeader
    {
        public string Key { get; set; }
        public string Text { get; set; }
        public ColumnType Type { get; set; }
        public IComparer<ImageListViewItem> Comparer { get; set; }
        public global::ImageListView.IGrouper Grouper { get; set; }
    }

    public partial class ImageListViewColumnHeaderCollection : IEnumerable<ImageListViewColumnHeader>
    {
        readonly List<ImageListViewColumnHeader> list = new List<ImageListViewColumnHeader>();

        public int Count => list.Count;
        public ImageListViewColumnHeader this[int index] => list[index];
        public void AddRange(ImageListViewColumnHeader[] columns) => list.AddRange(columns);
        public IEnumerator<ImageListViewColumnHeader> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Draws items and group headers; SetRenderer hands the control a derived one.</summary>
    public partial class ImageListViewRenderer
    {
        public ImageListView ImageListView { get; internal set; }

        /// <summary>Item size for a thumbnail size: a 4 px border around the thumbnail and one text line.</summary>
        public virtual Size MeasureItem(Size thumbnailSize) => thumbnailSize + new Size(8, 8 + ImageListView.Font.Height);

        public virtual void DrawGroupHeader(Graphics g, string name, Rectangle bounds)
        {
            using (var f = new Font(ImageListView.Font, FontStyle.Bold))
                TextRenderer.DrawText(g, name, f, bounds, ImageListView.ForeColor, TextFormatFlags.Left | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            g.DrawLine(SystemPens.ControlDark, bounds.Left, bounds.Bottom - 2, bounds.Right, bounds.Bottom - 2);
        }

        /// <summary>Selection background, the thumbnail in its box and the item's Text below it.</summary>
        public virtual void DrawItem(Graphics g, ImageListViewItem item, Rectangle bounds)
        {
            if (item.Selected)
                using (var b = new SolidBrush(Color.FromArgb(96, SystemColors.Highlight)))
                    g.FillRectangle(b, bounds);
            var box = new Rectangle(bounds.X + 4, bounds.Y + 4, ImageListView.ThumbnailSize.Width, ImageListView.ThumbnailSize.Height);
            DrawThumbnail(g, item.ThumbnailImage, box);
            var line = new Rectangle(bounds.X, box.Bottom + 2, bounds.Width, ImageListView.Font.Height);
            TextRenderer.DrawText(g, item.Text, ImageListView.Font, line, ImageListView.ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.EndEllipsis);
        }

        /// <summary>Draws the image centred in box keeping its aspect ratio; no image gives a blank placeholder frame.</summary>
        protected static void DrawThumbnail(Graphics g, Image img, Rectangle box)
        {
            if (img == null)
            {
                g.DrawRectangle(SystemPens.ControlLight, box.X, box.Y, box.Width - 1, box.Height - 1);
                return;
            }
            float scale = Math.Min((float)box.Width / img.Width, (float)box.Height / img.Height);
            int w = (int)(img.Width * scale), h = (int)(img.Height * scale);
            g.DrawImage(img, box.X + (box.Width - w) / 2, box.Y + (box.Height - h) / 2, w, h);
        }
    }
}
