using System;
using System.Drawing;
using JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns;
using Manina.Windows.Forms;

namespace ImageListView.CustomRenderers
{
    /// <summary>A thumbnail of a game or book, with what KryptonRenderer draws under and over it.</summary>
    public class GameImageListViewItem : ImageListViewItem
    {
        public GameImageListViewItem(string thumbnailFile, string text, EnumTypeSubDisplay subDisplay) : base(thumbnailFile)
        {
            Text = text;
            SubDisplay = subDisplay;
        }

        internal EnumTypeSubDisplay SubDisplay { get; }
        public string Price { get; set; }
        public TimeSpan PlayedTime { get; set; }
        /// <summary>The TimeSpan format pattern applied to PlayedTime.</summary>
        public string FormatTime { get; set; }
        public string Priority { get; set; }
        public Image PriorityImage { get; set; }
        /// <summary>The status badge drawn over the cover; an empty Text draws none.</summary>
        public Token Token { get; set; }
        public bool isDLC { get; set; }
    }
}
