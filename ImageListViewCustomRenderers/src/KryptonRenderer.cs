/*
 * Draws each game thumbnail: MeasureItem makes every cell one text row taller, and DrawItem lets
 * the base renderer draw first. For GameImageListViewItem items only, DrawItem then adds the
 * second line chosen by SubDisplay, the Token badge at the cover's top left and a DLC badge at its
 * top right, both through DrawBadge. Sizes come from the owning ImageListView's Font and
 * ThumbnailSize. ResizePicture is a standalone static helper.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Manina.Windows.Forms;

namespace ImageListView.CustomRenderers
{
    /// <summary>
    /// Draws a game thumbnail: the cover, the title, a second line chosen by the item's
    /// EnumTypeSubDisplay, the status token over the cover's top left corner and a DLC mark at its
    /// top right.
    /// </summary>
    public class KryptonRenderer : ImageListViewRenderer
    {
        /// <summary>
        /// When exactly one final side is 0 it is derived from the current aspect ratio (rounded to
        /// the nearest, ties to even); otherwise both final sides are returned as given.
        /// </summary>
        public static Tuple<int, int> ResizePicture(int currentWidth, int currentHeight, int finalWidth, int finalHeight)
        {
            int w = finalWidth, h = finalHeight;
            // Example: a 200×300 picture with final (100, 0) gives h = round(300·100/200) = 150,
            // so (100, 150); a 4×5 picture with width 2 gives 2.5, rounded to even 2. When both
            // final sides are 0, or both are nonzero, neither branch runs.
            if (finalHeight == 0 && finalWidth != 0)
                h = (int)Math.Round((double)currentHeight * finalWidth / currentWidth);
            else if (finalHeight != 0 && finalWidth == 0)
                w = (int)Math.Round((double)currentWidth * finalHeight / currentHeight);
            return new Tuple<int, int>(w, h);
        }

        public override Size MeasureItem(Size thumbnailSize)
        {
            // The extra font height plus 4 pixels holds the second line that DrawItem writes.
            return base.MeasureItem(thumbnailSize) + new Size(0, ImageListView.Font.Height + 4);
        }

        public override void DrawItem(Graphics g, ImageListViewItem item, Rectangle bounds)
        {
            base.DrawItem(g, item, bounds);
            var game = item as GameImageListViewItem;
            if (game == null)
                return;
            Font font = ImageListView.Font;
            var cover = new Rectangle(bounds.X + 4, bounds.Y + 4, ImageListView.ThumbnailSize.Width, ImageListView.ThumbnailSize.Height);
            // The row starts one font height below cover.Bottom + 4, which leaves the row right
            // under the cover free. It spans the cell less 2 pixels on each side.
            var line = new Rectangle(bounds.X + 2, cover.Bottom + 4 + font.Height, bounds.Width - 4, font.Height + 2);
            const TextFormatFlags flags = TextFormatFlags.HorizontalCenter | TextFormatFlags.EndEllipsis;
            switch (game.SubDisplay)
            {
                case EnumTypeSubDisplay.PlayTime:
                    TextRenderer.DrawText(g, game.PlayedTime.ToString(game.FormatTime), font, line, SystemColors.GrayText, flags);
                    break;
                case EnumTypeSubDisplay.PriorityAndPrice:
                    // Empty parts are dropped, so Priority "High" with an empty Price gives
                    // "High", and with Price "5" gives "High - 5".
                    string text = string.Join(" - ", new[] { game.Priority, game.Price }.Where(s => !string.IsNullOrEmpty(s)));
                    if (game.PriorityImage != null)
                    {
                        int width = TextRenderer.MeasureText(text, font).Width + font.Height + 2;
                        // The icon (a font-height square), a 2-pixel gap and the text are centred
                        // as one block. Example: line from 2 to 102, font height 12, text 50 wide:
                        // width 64, x = 20, and the text box starts at 34 and is 68 wide. A block
                        // wider than the line starts at line.X, and the text is cut with an
                        // ellipsis.
                        int x = line.X + Math.Max(0, (line.Width - width) / 2);
                        g.DrawImage(game.PriorityImage, x, line.Y, font.Height, font.Height);
                        line = new Rectangle(x + font.Height + 2, line.Y, line.Right - x - font.Height - 2, line.Height);
                        TextRenderer.DrawText(g, text, font, line, SystemColors.GrayText, TextFormatFlags.Left | TextFormatFlags.EndEllipsis);
                    }
                    else
                        TextRenderer.DrawText(g, text, font, line, SystemColors.GrayText, flags);
                    break;
            }
            // A null Token or an empty Text draws no badge.
            if (game.Token != null && !string.IsNullOrEmpty(game.Token.Text))
                DrawBadge(g, game.Token.Text, game.Token.BackColor, game.Token.ForeColor, cover, false);
            if (game.isDLC)
                DrawBadge(g, "DLC", Color.DimGray, Color.White, cover, true);
        }

        void DrawBadge(Graphics g, string text, Color back, Color fore, Rectangle cover, bool right)
        {
            Font font = ImageListView.Font;
            Size size = TextRenderer.MeasureText(text, font) + new Size(4, 2);
            // The badge sits 2 pixels in from the cover's corner, with 4×2 pixels of padding
            // around the text. Its width is capped at the cover's width less 4.
            var r = new Rectangle(right ? cover.Right - size.Width - 2 : cover.X + 2, cover.Y + 2, Math.Min(size.Width, cover.Width - 4), size.Height);
            using (var b = new SolidBrush(back))
                g.FillRectangle(b, r);
            TextRenderer.DrawText(g, text, font, r, fore, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }
    }
}
