// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonOutlookGrid rows and columns (OutlookGridRow, OutlookGridColumn, FillMode).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
{
    /// <summary>GROUPSONLY shows every row under its groups; GROUPSANDNODES shows child rows (Nodes) under their parent row.</summary>
    public enum FillMode { None, GROUPSONLY, GROUPSANDNODES }

    /// <summary>The grid's own description of a column: grouping, sort order and row comparer.</summary>
    public partial class OutlookGridColumn
    {
        public OutlookGridColumn(DataGridViewColumn col, IOutlookGridGroup group, SortOrder sortDirection, int groupIndex, int sortIndex, IComparer comparer)
        {
            DataGridViewColumn = col;
            GroupingType = group;
            SortDirection = sortDirection;
            GroupIndex = groupIndex;
            SortIndex = sortIndex;
            RowsComparer = comparer;
            if (group != null) group.Column = this;
        }

        public DataGridViewColumn DataGridViewColumn { get; set; }
        /// <summary>The template group cloned for each value; Nothing when the column cannot be grouped.</summary>
        public IOutlookGridGroup GroupingType { get; set; }
        public SortOrder SortDirection { get; set; }
        /// <summary>Position among the grouped columns; -1 when not grouped.</summary>
        public int GroupIndex { get; set; }
        /// <summary>Position among the sorted columns; -1 when not sorted.</summary>
        public int SortIndex { get; set; }
        public IComparer RowsComparer { get; set; }
        public string Name => DataGridViewColumn?.Name;
        public bool IsGrouped => GroupIndex > -1;
    }

    /// <summary>A grid row: either a group header (IsGroupRow) or a data row, which may hold child rows (Nodes).</summary>
    public partial class OutlookGridRow : DataGridViewRow
    {
        public OutlookGridRow() { Nodes = new OutlookGridRowNodeCollection(this); }

        public bool IsGroupRow { get; set; }
        /// <summary>A group row's group, or the innermost group of a data row after Fill.</summary>
        public IOutlookGridGroup Group { get; set; }
        /// <summary>For a data row with Nodes: its child rows are hidden.</summary>
        public bool Collapsed { get; set; }
        public OutlookGridRow ParentNode { get; internal set; }
        public OutlookGridRowNodeCollection Nodes { get; }
        public int NodeLevel => ParentNode == null ? 0 : ParentNode.NodeLevel + 1;

        public void ExpandGroup() => SetGroupCollapsed(false);
        public void CollapseGroup() => SetGroupCollapsed(true);

        void SetGroupCollapsed(bool collapsed)
        {
            if (Group == null) return;
            Group.Collapsed = collapsed;
            (DataGridView as KryptonOutlookGrid)?.UpdateRowsVisibility();
        }

        /// <summary>Whether a collapsed group or parent row hides this row.</summary>
        internal bool IsHidden(bool withNodes)
        {
            for (IOutlookGridGroup g = IsGroupRow ? Group?.ParentGroup : Group; g != null; g = g.ParentGroup)
                if (g.Collapsed) return true;
            if (withNodes)
                for (OutlookGridRow p = ParentNode; p != null; p = p.ParentNode)
                    if (p.Collapsed) return true;
            return false;
        }

        public override object Clone()
        {
            var r = (OutlookGridRow)base.Clone();
            r.IsGroupRow = IsGroupRow;
            r.Group = Group;
            r.Collapsed = Collapsed;
            return r;
        }
    }

    public partial class OutlookGridRowNodeCollection : List<OutlookGridRow>
    {
        readonly OutlookGridRow _parent;

        internal OutlookGridRowNodeCollection(OutlookGridRow parent) { _parent = parent; }

        public new void Add(OutlookGridRow row)
        {
            row.ParentNode = _parent;
            base.Add(row);
        }
    }

    /// <summary>The cells of a group row: the grid paints the group's text across them.</summary>
    public partial class OutlookGridGroupCell : DataGridViewTextBoxCell
    {
        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState,
            object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            (DataGridView as KryptonOutlookGrid)?.PaintGroupCell(graphics, cellBounds, rowIndex, cellState, cellStyle, ColumnIndex);
        }
    }

    public partial class OutlookGridGroupImageEventArgs : EventArgs
    {
        public OutlookGridGroupImageEventArgs(OutlookGridRow row) { Row = row; }
        public OutlookGridRow Row { get; }
    }
}
