// Stand-in for ComponentFactory.Krypton.Toolkit (not served): data grid view and its columns over the plain DataGridView.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class DataGridViewStyles
    {
        public DataGridViewStyle Style { get; set; }
        public GridStyle StyleBackground { get; set; }
    }

    public partial class KryptonDataGridView : DataGridView
    {
        public KryptonDataGridView() { BackgroundColor = System.Drawing.SystemColors.Window; }
        public DataGridViewStyles GridStyles { get; } = new DataGridViewStyles();
        public bool HideOuterBorders { get; set; }
        /// <summary>
        /// Palette mode, palette and these state looks are only stored, and nothing in this stub
        /// reads them, unlike the Krypton grid, which paints its cells from them.
        /// </summary>
        public PaletteMode PaletteMode { get; set; }
        public IPalette Palette { get; set; }
        public KryptonContextMenu KryptonContextMenu { get; set; }
        public PaletteLook StateCommon { get; } = new PaletteLook();
        public PaletteLook StateNormal { get; } = new PaletteLook();
        public PaletteLook StateSelected { get; } = new PaletteLook();
        public PaletteLook StateTracking { get; } = new PaletteLook();
        public PaletteLook StatePressed { get; } = new PaletteLook();
        public PaletteLook StateDisabled { get; } = new PaletteLook();
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Right && KryptonContextMenu != null) KryptonContextMenu.Show(this, PointToScreen(e.Location));
        }
    }

    public partial class KryptonDataGridViewTextBoxColumn : DataGridViewTextBoxColumn
    {
        public KryptonDataGridViewTextBoxColumn() { }
    }

    public partial class KryptonDataGridViewButtonColumn : DataGridViewButtonColumn
    {
        public KryptonDataGridViewButtonColumn() { }
    }
}
