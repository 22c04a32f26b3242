// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonOutlookGrid, a data grid that groups and sorts its rows.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.Formatting;

namespace JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
{
    /// <summary>
    /// The rows given by AssignRows are sorted by the sorted columns (SortIndex order, each with its
    /// RowsComparer or the values' own order) and grouped by the grouped columns (GroupIndex order);
    /// Fill shows them under one group row per group. A click on a group row's sign, or a double click on
    /// the group row, collapses or expands it; a header click sorts by that column; the header's context
    /// menu and the group box group and ungroup columns.
    /// </summary>
    public partial class KryptonOutlookGrid : ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    {
        const int GroupIndent = 16;
        readonly List<OutlookGridColumn> _columns = new List<OutlookGridColumn>();
        readonly List<OutlookGridRow> _rows = new List<OutlookGridRow>();
        KryptonOutlookGridGroupBox _groupBox;
        Point _dragStart;
        int _dragColumn = -1;

        public KryptonOutlookGrid()
        {
            RowTemplate = new OutlookGridRow();
            AllowUserToAddRows = false;
            GroupCollection = new OutlookGridGroupCollection();
        }

        public event EventHandler<OutlookGridGroupImageEventArgs> GroupImageClick;

        public KryptonOutlookGridGroupBox GroupBox
        {
            get => _groupBox;
            set { _groupBox = value; if (value != null) value.Grid = this; }
        }

        /// <summary>The top-level groups built by the last Fill.</summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public OutlookGridGroupCollection GroupCollection { get; set; }
        public bool HideColumnOnGrouping { get; set; }
        public FillMode FillMode { get; set; } = FillMode.GROUPSONLY;
        public bool ShowLines { get; set; }
        public int PreviousSelectedGroupRow { get; set; } = -1;
        public List<ConditionalFormatting> ConditionalFormatting { get; } = new List<ConditionalFormatting>();
        public List<OutlookGridColumn> InternalColumns => _columns;

        #region Columns
        public void AddInternalColumn(DataGridViewColumn col, IOutlookGridGroup group, SortOrder sortDirection, int groupIndex, int sortIndex, IComparer comparer) =>
            AddInternalColumn(new OutlookGridColumn(col, group, sortDirection, groupIndex, sortIndex, comparer));

        public void AddInternalColumn(OutlookGridColumn col)
        {
            _columns.Add(col);
            if (col.SortIndex > -1) SetGlyph(col.DataGridViewColumn, col.SortDirection);
        }

        public void AddRangeInternalColumns(IEnumerable<OutlookGridColumn> cols)
        {
            foreach (OutlookGridColumn c in cols) AddInternalColumn(c);
            ForceRefreshGroupBox();
        }

        public OutlookGridColumn FindFromColumnName(string name) => _columns.FirstOrDefault(c => c.Name == name);

        OutlookGridColumn FindFromColumnIndex(int index) => _columns.FirstOrDefault(c => c.DataGridViewColumn.Index == index);

        /// <summary>Groups by the column after the columns already grouped; a group given replaces the column's grouping type.</summary>
        public void GroupColumn(string columnName, SortOrder sortDirection, IOutlookGridGroup group)
        {
            OutlookGridColumn col = FindFromColumnName(columnName);
            if (col == null) return;
            if (group != null) { col.GroupingType = group; group.Column = col; }
            if (col.GroupingType == null) return;
            if (!col.IsGrouped) col.GroupIndex = _columns.Count(c => c.IsGrouped);
            col.SortDirection = sortDirection;
            ForceRefreshGroupBox();
        }

        public void UnGroupColumn(string columnName)
        {
            OutlookGridColumn col = FindFromColumnName(columnName);
            if (col == null || !col.IsGrouped) return;
            foreach (OutlookGridColumn c in _columns.Where(c => c.GroupIndex > col.GroupIndex)) c.GroupIndex--;
            col.GroupIndex = -1;
            if (col.SortIndex < 0) col.SortDirection = SortOrder.None;
            if (HideColumnOnGrouping) col.DataGridViewColumn.Visible = true;
            ForceRefreshGroupBox();
        }

        public void ClearGroupsWithoutFilling()
        {
            foreach (OutlookGridColumn c in _columns.Where(c => c.IsGrouped).ToList()) UnGroupColumn(c.Name);
            GroupCollection.Clear();
        }

        public void ClearGroups()
        {
            ClearGroupsWithoutFilling();
            Fill();
        }

        /// <summary>No column sorts the rows any more (grouped columns keep their group order).</summary>
        public void ResetAllSortingColumns()
        {
            foreach (OutlookGridColumn c in _columns)
            {
                c.SortIndex = -1;
                if (!c.IsGrouped) c.SortDirection = SortOrder.None;
                SetGlyph(c.DataGridViewColumn, SortOrder.None);
            }
        }

        /// <summary>
        /// Mono sizes a column to its header's text alone, and the sort glyph drawn beside the text
        /// then hides it: a column showing a glyph gets the glyph's room too, as on Windows.
        /// </summary>
        public new void AutoResizeColumns(DataGridViewAutoSizeColumnsMode mode)
        {
            base.AutoResizeColumns(mode);
            if (mode != DataGridViewAutoSizeColumnsMode.AllCells) return;
            foreach (DataGridViewColumn c in Columns)
                if (c.Visible && c.HeaderCell.SortGlyphDirection != SortOrder.None)
                    c.Width = Math.Max(c.Width, TextRenderer.MeasureText(c.HeaderText, ColumnHeadersDefaultCellStyle.Font).Width + 20);
        }

        static void SetGlyph(DataGridViewColumn c, SortOrder direction)
        {
            if (c.DataGridView != null && (direction == SortOrder.None || c.SortMode != DataGridViewColumnSortMode.NotSortable))
                c.HeaderCell.SortGlyphDirection = direction;
        }

        /// <summary>Sorts by this column alone, or reverses a grouped column's group order.</summary>
        public void SortColumn(OutlookGridColumn col, SortOrder direction)
        {
            if (col.IsGrouped) col.SortDirection = direction;
            else
            {
                ResetAllSortingColumns();
                col.SortIndex = 0;
                col.SortDirection = direction;
                SetGlyph(col.DataGridViewColumn, direction);
            }
            ForceRefreshGroupBox();
            Fill();
        }
        #endregion

        #region Rows
        public void AssignRows(List<OutlookGridRow> rows)
        {
            _rows.Clear();
            _rows.AddRange(rows);
        }

        public void ClearInternalRows()
        {
            _rows.Clear();
            Rows.Clear();
            GroupCollection.Clear();
        }

        /// <summary>Empties the grid: rows, groups, columns and formatting rules.</summary>
        public void ClearEverything()
        {
            ClearInternalRows();
            _columns.Clear();
            Columns.Clear();
            ConditionalFormatting.Clear();
            ForceRefreshGroupBox();
        }

        /// <summary>Sorts, groups and shows the assigned rows.</summary>
        public void Fill()
        {
            List<OutlookGridColumn> grouped = _columns.Where(c => c.IsGrouped && c.GroupingType != null).OrderBy(c => c.GroupIndex).ToList();
            List<OutlookGridColumn> sorted = _columns.Where(c => c.SortIndex > -1 && c.SortDirection != SortOrder.None).OrderBy(c => c.SortIndex).ToList();
            foreach (OutlookGridColumn c in _columns)
                if (HideColumnOnGrouping && c.GroupingType != null && !c.GroupingType.AllowHiddenWhenGrouped)
                    c.DataGridViewColumn.Visible = !c.IsGrouped;

            var rows = new List<OutlookGridRow>();
            if (FillMode == FillMode.GROUPSANDNODES) rows.AddRange(_rows.Where(r => r.ParentNode == null));
            else rows.AddRange(AllRows().Distinct());
            Comparison<OutlookGridRow> byColumns = (a, b) => CompareRows(a, b, sorted);
            rows = StableSort(rows, byColumns);

            GroupCollection.Clear();
            var display = new List<DataGridViewRow>();
            if (grouped.Count == 0)
                foreach (OutlookGridRow r in rows) { r.Group = null; AddDisplay(display, r, byColumns); }
            else
                BuildGroups(rows, grouped, 0, null, GroupCollection, display, byColumns);

            UpdateFormattingRanges();
            CurrentCell = null;
            Rows.Clear();
            Rows.AddRange(display.ToArray());
            UpdateRowsVisibility();
            ClearSelection();
        }

        /// <summary>Adds the row, and in GROUPSANDNODES mode its child rows (sorted) after it.</summary>
        void AddDisplay(List<DataGridViewRow> target, OutlookGridRow row, Comparison<OutlookGridRow> sort)
        {
            target.Add(row);
            if (FillMode != FillMode.GROUPSANDNODES) return;
            foreach (OutlookGridRow child in StableSort(row.Nodes, sort)) { child.Group = row.Group; AddDisplay(target, child, sort); }
        }

        void BuildGroups(List<OutlookGridRow> rows, List<OutlookGridColumn> grouped, int level, IOutlookGridGroup parent,
            OutlookGridGroupCollection target, List<DataGridViewRow> display, Comparison<OutlookGridRow> sort)
        {
            OutlookGridColumn col = grouped[level];
            var byKey = new Dictionary<object, IOutlookGridGroup>();
            IOutlookGridGroup nullGroup = null;
            var groups = new List<IOutlookGridGroup>();
            foreach (OutlookGridRow r in rows)
            {
                IOutlookGridGroup g = NewGroup(col, parent, r.Cells[col.DataGridViewColumn.Index].Value);
                object key = OutlookGridGroupHelpers.Plain(g.Value);
                IOutlookGridGroup existing = null;
                if (key == null ? (existing = nullGroup) == null : !byKey.TryGetValue(key, out existing))
                {
                    existing = g;
                    if (key == null) nullGroup = g; else byKey[key] = g;
                    groups.Add(g);
                }
                existing.Rows.Add(r);
            }
            foreach (IOutlookGridGroup g in groups) { g.ItemCount = g.Rows.Count; g.Level = level; }
            groups = StableSort(groups, (a, b) =>
            {
                if (a.SortBySummaryCount && a.ItemCount != b.ItemCount)
                    return a.ItemCount.CompareTo(b.ItemCount) * (col.SortDirection == SortOrder.Descending ? -1 : 1);
                return a.CompareTo(b);
            });
            target.ParentGroup = parent;
            foreach (IOutlookGridGroup g in groups)
            {
                target.Add(g);
                var groupRow = new OutlookGridRow { IsGroupRow = true, Group = g };
                foreach (DataGridViewColumn c in Columns) groupRow.Cells.Add(new OutlookGridGroupCell());
                if (g.Height > 0) groupRow.Height = g.Height;
                display.Add(groupRow);
                if (level + 1 < grouped.Count)
                    BuildGroups(g.Rows, grouped, level + 1, g, g.Children, display, sort);
                else
                    foreach (OutlookGridRow r in g.Rows) { r.Group = g; AddDisplay(display, r, sort); }
            }
        }

        static IOutlookGridGroup NewGroup(OutlookGridColumn col, IOutlookGridGroup parent, object value)
        {
            IOutlookGridGroup template = col.GroupingType;
            var g = (IOutlookGridGroup)template.GetType().GetConstructor(new[] { typeof(IOutlookGridGroup) }).Invoke(new object[] { parent });
            if (g is OutlookGridDefaultGroup d) d.CopySettings(template);
            g.Column = col;
            try { g.Value = value; }
            catch (NullReferenceException) when (value == null) { }
            return g;
        }

        int CompareRows(OutlookGridRow a, OutlookGridRow b, List<OutlookGridColumn> sorted)
        {
            foreach (OutlookGridColumn c in sorted)
            {
                object x = a.Cells[c.DataGridViewColumn.Index].Value, y = b.Cells[c.DataGridViewColumn.Index].Value;
                int r = c.RowsComparer != null ? c.RowsComparer.Compare(x, y) : OutlookGridGroupHelpers.CompareValues(x, y);
                if (r != 0) return c.SortDirection == SortOrder.Descending ? -r : r;
            }
            return 0;
        }

        /// <summary>A merge sort: keeps the order of equal items and never compares an item with itself.</summary>
        static List<T> StableSort<T>(List<T> items, Comparison<T> compare)
        {
            if (items.Count < 2) return new List<T>(items);
            int half = items.Count / 2;
            List<T> left = StableSort(items.GetRange(0, half), compare), right = StableSort(items.GetRange(half, items.Count - half), compare);
            var result = new List<T>(items.Count);
            int i = 0, j = 0;
            while (i < left.Count && j < right.Count) result.Add(compare(right[j], left[i]) < 0 ? right[j++] : left[i++]);
            while (i < left.Count) result.Add(left[i++]);
            while (j < right.Count) result.Add(right[j++]);
            return result;
        }

        /// <summary>Hides the rows of collapsed groups and collapsed parent rows.</summary>
        internal void UpdateRowsVisibility()
        {
            if (CurrentCell != null && ((OutlookGridRow)Rows[CurrentCell.RowIndex]).IsHidden(FillMode == FillMode.GROUPSANDNODES)) CurrentCell = null;
            foreach (DataGridViewRow r in Rows)
            {
                bool visible = !((OutlookGridRow)r).IsHidden(FillMode == FillMode.GROUPSANDNODES);
                if (r.Visible != visible) r.Visible = visible;
            }
            Invalidate();
        }

        public void ExpandAllGroups() => SetAllCollapsed(false);
        public void CollapseAllGroups() => SetAllCollapsed(true);

        void SetAllCollapsed(bool collapsed)
        {
            foreach (DataGridViewRow r in Rows)
                if (r is OutlookGridRow o && o.IsGroupRow) o.Group.Collapsed = collapsed;
            UpdateRowsVisibility();
        }
        #endregion

        #region Formatting
        internal ConditionalFormatting FormattingFor(string columnName) =>
            columnName == null ? null : ConditionalFormatting.FirstOrDefault(f => f.ColumnName == columnName);

        internal static double? NumberOf(object value)
        {
            switch (value)
            {
                case TimeSpan t: return t.TotalHours;
                case null: case DBNull _: return null;
                case IConvertible c when !(value is string):
                    try { return c.ToDouble(CultureInfo.InvariantCulture); } catch (InvalidCastException) { return null; }
                default: return null;
            }
        }

        void UpdateFormattingRanges()
        {
            foreach (ConditionalFormatting f in ConditionalFormatting)
            {
                OutlookGridColumn col = FindFromColumnName(f.ColumnName);
                var values = col == null ? new List<double>() : AllRows().Select(r => NumberOf(r.Cells[col.DataGridViewColumn.Index].Value)).Where(v => v.HasValue).Select(v => v.Value).ToList();
                f.Minimum = values.Count == 0 ? 0 : values.Min();
                f.Maximum = values.Count == 0 ? 0 : values.Max();
            }
        }

        /// <summary>The assigned rows, each followed by its child rows.</summary>
        IEnumerable<OutlookGridRow> AllRows() => _rows.SelectMany(WithNodes);

        static IEnumerable<OutlookGridRow> WithNodes(OutlookGridRow r) => new[] { r }.Concat(r.Nodes.SelectMany(WithNodes));
        #endregion

        #region Painting and mouse
        int RowsLeft => (RowHeadersVisible ? RowHeadersWidth : 0) - HorizontalScrollingOffset;

        internal void PaintGroupCell(Graphics g, Rectangle cellBounds, int rowIndex, DataGridViewElementStates state, DataGridViewCellStyle style, int columnIndex)
        {
            var row = rowIndex >= 0 && rowIndex < Rows.Count ? Rows[rowIndex] as OutlookGridRow : null;
            if (row?.Group == null) return;
            bool selected = (state & DataGridViewElementStates.Selected) != 0;
            using (var back = new SolidBrush(selected ? style.SelectionBackColor : SystemColors.ControlLight))
                g.FillRectangle(back, cellBounds);
            g.DrawLine(SystemPens.ControlDark, cellBounds.Left, cellBounds.Bottom - 1, cellBounds.Right, cellBounds.Bottom - 1);
            var clip = g.Clip;
            g.SetClip(cellBounds);
            int x = RowsLeft + row.Group.Level * GroupIndent + 4, mid = cellBounds.Y + cellBounds.Height / 2;
            var sign = new Rectangle(x, mid - 5, 10, 10);
            g.DrawRectangle(SystemPens.ControlDarkDark, sign);
            g.DrawLine(SystemPens.ControlText, sign.X + 2, mid, sign.Right - 2, mid);
            if (row.Group.Collapsed) g.DrawLine(SystemPens.ControlText, sign.X + 5, sign.Y + 2, sign.X + 5, sign.Bottom - 2);
            x += 16;
            if (row.Group.GroupImage != null)
            {
                g.DrawImage(row.Group.GroupImage, new Rectangle(x, mid - 8, 16, 16));
                x += 20;
            }
            using (var bold = new Font(style.Font ?? Font, FontStyle.Bold))
                TextRenderer.DrawText(g, row.Group.Text, bold, new Rectangle(x, cellBounds.Y, Math.Max(0, Width - x), cellBounds.Height),
                    selected ? style.SelectionForeColor : SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.NoPrefix | TextFormatFlags.EndEllipsis);
            g.Clip = clip;
        }

        protected override void OnCellMouseDown(DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex >= 0 && e.Button == MouseButtons.Left && Rows[e.RowIndex] is OutlookGridRow row)
            {
                int x = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false).X + e.X;
                if (row.IsGroupRow)
                {
                    int sign = RowsLeft + row.Group.Level * GroupIndent + 4;
                    if (x >= sign - 2 && x <= sign + 12) { row.Group.Collapsed = !row.Group.Collapsed; UpdateRowsVisibility(); }
                    else if (row.Group.GroupImage != null && x >= sign + 16 && x <= sign + 32) GroupImageClick?.Invoke(this, new OutlookGridGroupImageEventArgs(row));
                }
                else if (row.Nodes.Count > 0 && FillMode == FillMode.GROUPSANDNODES && Columns[e.ColumnIndex] is CustomColumns.KryptonDataGridViewTreeTextColumn)
                {
                    int sign = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false).X + 2 + row.NodeLevel * GroupIndent;
                    if (x >= sign && x <= sign + 14) { row.Collapsed = !row.Collapsed; UpdateRowsVisibility(); }
                }
            }
            base.OnCellMouseDown(e);
        }

        // A column header pressed may be dragged to the group box (Mono raises no cell event for headers).
        protected override void OnMouseDown(MouseEventArgs e)
        {
            HitTestInfo hit = HitTest(e.X, e.Y);
            if (hit.Type == DataGridViewHitTestType.ColumnHeader && hit.ColumnIndex >= 0 && e.Button == MouseButtons.Left)
            {
                _dragColumn = hit.ColumnIndex;
                _dragStart = e.Location;
            }
            base.OnMouseDown(e);
        }

        protected override void OnCellDoubleClick(DataGridViewCellEventArgs e)
        {
            if (e.RowIndex >= 0 && Rows[e.RowIndex] is OutlookGridRow row && row.IsGroupRow)
            {
                row.Group.Collapsed = !row.Group.Collapsed;
                UpdateRowsVisibility();
            }
            base.OnCellDoubleClick(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (_dragColumn >= 0 && e.Button == MouseButtons.Left && _groupBox != null &&
                (Math.Abs(e.X - _dragStart.X) > SystemInformation.DragSize.Width || Math.Abs(e.Y - _dragStart.Y) > SystemInformation.DragSize.Height))
            {
                OutlookGridColumn col = FindFromColumnIndex(_dragColumn);
                _dragColumn = -1;
                if (col?.GroupingType != null) DoDragDrop(KryptonOutlookGridGroupBox.DragPrefix + col.Name, DragDropEffects.Link);
            }
            base.OnMouseMove(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            _dragColumn = -1;
            base.OnMouseUp(e);
        }

        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            OutlookGridColumn col = FindFromColumnIndex(e.ColumnIndex);
            if (col != null && e.Button == MouseButtons.Left && col.DataGridViewColumn.SortMode != DataGridViewColumnSortMode.NotSortable)
                SortColumn(col, col.SortDirection == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending);
            else if (col != null && e.Button == MouseButtons.Right)
                HeaderMenu(col).Show(this, PointToClient(Cursor.Position));
            base.OnColumnHeaderMouseClick(e);
        }

        ContextMenuStrip HeaderMenu(OutlookGridColumn col)
        {
            var menu = new ContextMenuStrip();
            bool sortable = col.DataGridViewColumn.SortMode != DataGridViewColumnSortMode.NotSortable;
            menu.Items.Add("Sort ascending", null, (s, a) => SortColumn(col, SortOrder.Ascending)).Enabled = sortable;
            menu.Items.Add("Sort descending", null, (s, a) => SortColumn(col, SortOrder.Descending)).Enabled = sortable;
            menu.Items.Add("Clear sorting", null, (s, a) => { ResetAllSortingColumns(); Fill(); });
            menu.Items.Add(new ToolStripSeparator());
            if (col.IsGrouped) menu.Items.Add("Ungroup", null, (s, a) => { UnGroupColumn(col.Name); Fill(); });
            else menu.Items.Add("Group by this column", null, (s, a) => { GroupColumn(col.Name, SortOrder.Ascending, null); Fill(); }).Enabled = col.GroupingType != null;
            menu.Items.Add("Expand all", null, (s, a) => ExpandAllGroups());
            menu.Items.Add("Collapse all", null, (s, a) => CollapseAllGroups());
            menu.Items.Add("Clear grouping", null, (s, a) => ClearGroups());
            return menu;
        }
        #endregion

        #region Group box
        public void RegisterGroupBoxEvents()
        {
            // This stub only points the group box back at this grid and hooks no handlers, unlike
            // the library, where this call subscribes the grid to the group box's events.
            if (_groupBox != null) _groupBox.Grid = this;
        }

        public void ForceRefreshGroupBox() => _groupBox?.Invalidate();
        #endregion

        /// <summary>Writes the layout (columns, grouping, sorting, formatting rules) to an XML file read back by the program.</summary>
        public void PersistConfiguration(string path, string version)
        {
            var columns = new XElement("Columns");
            foreach (OutlookGridColumn c in _columns)
            {
                DataGridViewColumn dc = c.DataGridViewColumn;
                var grouping = new XElement("GroupingType");
                if (c.GroupingType != null)
                {
                    grouping.Add(new XElement("Name", c.GroupingType.GetType().AssemblyQualifiedName),
                        new XElement("OneItemText", c.GroupingType.OneItemText),
                        new XElement("XXXItemsText", c.GroupingType.XXXItemsText),
                        new XElement("SortBySummaryCount", c.GroupingType.SortBySummaryCount));
                    if (c.GroupingType is OutlookGridDateTimeGroup d) grouping.Add(new XElement("GroupDateInterval", d.Interval.ToString()));
                }
                columns.Add(new XElement("Column",
                    new XElement("Name", dc.Name),
                    new XElement("SortDirection", c.SortDirection.ToString()),
                    new XElement("SortIndex", c.SortIndex),
                    new XElement("GroupIndex", c.GroupIndex),
                    new XElement("Visible", dc.Visible),
                    new XElement("Width", dc.Width),
                    new XElement("DisplayIndex", dc.DisplayIndex),
                    grouping,
                    new XElement("RowsComparer", c.RowsComparer == null ? "" : c.RowsComparer.GetType().AssemblyQualifiedName)));
            }
            var formatting = new XElement("ConditionalFormatting");
            foreach (ConditionalFormatting f in ConditionalFormatting)
            {
                var p = new XElement("FormatParams");
                switch (f.FormatParams)
                {
                    case BarParams b: p.Add(new XElement("BarColor", b.BarColor.ToArgb()), new XElement("GradientFill", b.GradientFill)); break;
                    case TwoColorsParams t: p.Add(new XElement("MinimumColor", t.MinimumColor.ToArgb()), new XElement("MaximumColor", t.MaximumColor.ToArgb())); break;
                    case ThreeColorsParams t: p.Add(new XElement("MinimumColor", t.MinimumColor.ToArgb()), new XElement("MediumColor", t.MediumColor.ToArgb()), new XElement("MaximumColor", t.MaximumColor.ToArgb())); break;
                }
                formatting.Add(new XElement("Condition", new XElement("ColumnName", f.ColumnName), new XElement("FormatType", f.FormatType.ToString()), p));
            }
            new XDocument(new XElement("OutlookGrid", new XAttribute("V", version),
                new XElement("GroupBox", _groupBox?.WantedVisible ?? false),
                new XElement("HideColumnOnGrouping", HideColumnOnGrouping),
                columns, formatting)).Save(path);
        }
    }
}
