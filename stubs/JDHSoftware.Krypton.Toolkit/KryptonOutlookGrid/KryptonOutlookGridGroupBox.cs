// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonOutlookGridGroupBox, the bar showing the grid's grouped columns.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
{
    /// <summary>
    /// Shows one box per grouped column. A column header dropped here groups by it; a click on a box
    /// reverses that group order; its right-click menu ungroups, expands or collapses.
    /// </summary>
    public partial class KryptonOutlookGridGroupBox : KryptonPanel
    {
        internal const string DragPrefix = "OutlookGridColumn:";
        readonly List<KeyValuePair<Rectangle, OutlookGridColumn>> _boxes = new List<KeyValuePair<Rectangle, OutlookGridColumn>>();

        public KryptonOutlookGridGroupBox()
        {
            AllowDrop = true;
            DoubleBuffered = true;
        }

        internal KryptonOutlookGrid Grid { get; set; }
        public PaletteLook Border { get; } = new PaletteLook();
        public string DragColumnToGroupText { get; set; } = "Drag a column header here to group by that column";

        /// <summary>The visibility asked for, even while a parent is hidden (saved by PersistConfiguration).</summary>
        internal bool WantedVisible { get; private set; } = true;

        protected override void SetVisibleCore(bool value)
        {
            WantedVisible = value;
            base.SetVisibleCore(value);
        }

        /// <summary>
        /// This stub paints the boxes with plain system brushes and pens, while the library's group
        /// box draws them through the Krypton palette renderer.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            _boxes.Clear();
            List<OutlookGridColumn> grouped = Grid?.InternalColumns.Where(c => c.IsGrouped).OrderBy(c => c.GroupIndex).ToList() ?? new List<OutlookGridColumn>();
            if (grouped.Count == 0)
                TextRenderer.DrawText(e.Graphics, DragColumnToGroupText, Font, ClientRectangle, SystemColors.GrayText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
            int x = 6;
            foreach (OutlookGridColumn c in grouped)
            {
                string text = c.DataGridViewColumn.HeaderText + (c.SortDirection == SortOrder.Descending ? "  \u25BC" : "  \u25B2");
                Size size = TextRenderer.MeasureText(text, Font);
                var box = new Rectangle(x, Math.Max(2, (Height - size.Height - 8) / 2), size.Width + 12, size.Height + 8);
                e.Graphics.FillRectangle(SystemBrushes.Control, box);
                e.Graphics.DrawRectangle(SystemPens.ControlDark, box);
                TextRenderer.DrawText(e.Graphics, text, Font, box, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                _boxes.Add(new KeyValuePair<Rectangle, OutlookGridColumn>(box, c));
                x = box.Right + 8;
            }
            if ((Border.DrawBorders & PaletteDrawBorders.Bottom) == PaletteDrawBorders.Bottom && Border.DrawBorders != PaletteDrawBorders.Inherit)
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, Height - 1, Width, Height - 1);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (Grid == null) return;
            OutlookGridColumn col = _boxes.Where(b => b.Key.Contains(e.Location)).Select(b => b.Value).FirstOrDefault();
            if (e.Button == MouseButtons.Left && col != null)
                Grid.SortColumn(col, col.SortDirection == SortOrder.Descending ? SortOrder.Ascending : SortOrder.Descending);
            else if (e.Button == MouseButtons.Right)
            {
                // This stub builds a plain ContextMenuStrip with at most four items, while the
                // library shows a KryptonContextMenu with further entries such as sorting.
                var menu = new ContextMenuStrip();
                if (col != null) menu.Items.Add("Ungroup", null, (s, a) => { Grid.UnGroupColumn(col.Name); Grid.Fill(); });
                menu.Items.Add("Expand all", null, (s, a) => Grid.ExpandAllGroups());
                menu.Items.Add("Collapse all", null, (s, a) => Grid.CollapseAllGroups());
                menu.Items.Add("Clear grouping", null, (s, a) => Grid.ClearGroups());
                menu.Show(this, e.Location);
            }
        }

        static string DraggedColumn(DragEventArgs e)
        {
            string s = e.Data?.GetData(typeof(string)) as string;
            return s != null && s.StartsWith(DragPrefix) ? s.Substring(DragPrefix.Length) : null;
        }

        protected override void OnDragEnter(DragEventArgs e)
        {
            e.Effect = DraggedColumn(e) != null ? DragDropEffects.Link : DragDropEffects.None;
            base.OnDragEnter(e);
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            string name = DraggedColumn(e);
            if (name != null && Grid != null)
            {
                Grid.GroupColumn(name, SortOrder.Ascending, null);
                Grid.Fill();
            }
            base.OnDragDrop(e);
        }
    }
}
