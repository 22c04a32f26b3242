// Stand-in for JDHSoftware.Krypton.Toolkit (not served): Utils.ScreenCapture, copying the screen's pixels.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace JDHSoftware.Krypton.Toolkit.Utils
{
    public partial class ScreenCapture
    {
        /// <summary>The whole primary screen.</summary>
        public Image CaptureScreen() => Capture(Screen.PrimaryScreen.Bounds, null);

        /// <summary>The window of the handle as it shows on screen, saved in the given format.</summary>
        public void CaptureWindowToFile(IntPtr handle, string filename, ImageFormat format)
        {
            Control c = Control.FromHandle(handle);
            // A dialog just closed over the window: it is drawn again before its pixels are copied.
            if (c != null) { Application.DoEvents(); c.Refresh(); }
            Rectangle bounds = c == null ? Screen.PrimaryScreen.Bounds : (c.Parent == null ? c.Bounds : c.RectangleToScreen(c.ClientRectangle));
            // Only the part on the screen can be copied (a maximized window reaches past its edges).
            bounds.Intersect(SystemInformation.VirtualScreen);
            using (Image img = Capture(bounds, c))
                img.Save(filename, format);
        }

        static Image Capture(Rectangle bounds, Control fallback)
        {
            var bmp = new Bitmap(Math.Max(1, bounds.Width), Math.Max(1, bounds.Height));
            try
            {
                using (Graphics g = Graphics.FromImage(bmp))
                    g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size);
            }
            catch (Exception) when (fallback != null)
            {
                // No screen to copy from: the window paints itself.
                fallback.DrawToBitmap(bmp, new Rectangle(Point.Empty, bmp.Size));
            }
            return bmp;
        }
    }
}
