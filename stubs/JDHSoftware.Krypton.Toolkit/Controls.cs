// Stand-in for JDHSoftware.Krypton.Toolkit (not served): header form, ultra combo box, picture box, status label, tool tip, rating bar, status strip separator, chart palette.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace JDHSoftware.Krypton.Toolkit
{
    /// <summary>A thin vertical line between status strip items.</summary>
    public partial class StatusStripSeparator : ToolStripSeparator { }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonHeaderForm
{
    /// <summary>A dialog's banner: gradient background, image, bold title, description and a separator line at the bottom.</summary>
    public partial class KryptonHeaderForm : Control
    {
        public enum LineSeparatorType { None, Solid, Double, Bottom, Grey, Face, HEADER, CYAN_GREEN_1 }

        string _title = "", _description = "";
        Image _image;

        public KryptonHeaderForm()
        {
            DoubleBuffered = true;
            ResizeRedraw = true;
            Dock = DockStyle.Top;
            Height = 60;
        }

        public string Title { get => _title; set { _title = value ?? ""; Invalidate(); } }
        public string Description { get => _description; set { _description = value ?? ""; Invalidate(); } }
        public Image Image { get => _image; set { _image = value; Invalidate(); } }
        public LineSeparatorType LineSeparator { get; set; } = LineSeparatorType.Solid;
        public bool GradientBackground { get; set; } = true;
        public bool InverseGradient { get; set; }
        public LinearGradientMode GradientOrientation { get; set; } = LinearGradientMode.Horizontal;
        public Color ColorStart { get; set; } = Color.White;
        public Color ColorEnd { get; set; } = SystemColors.Control;

        protected override void OnPaint(PaintEventArgs e)
        {
            Rectangle r = ClientRectangle;
            if (r.Width <= 0 || r.Height <= 0) return;
            if (GradientBackground)
                using (var b = new LinearGradientBrush(r, InverseGradient ? ColorEnd : ColorStart, InverseGradient ? ColorStart : ColorEnd, GradientOrientation))
                    e.Graphics.FillRectangle(b, r);
            else
                using (var b = new SolidBrush(BackColor)) e.Graphics.FillRectangle(b, r);
            int x = 10;
            if (_image != null)
            {
                int h = Math.Min(_image.Height, r.Height - 8);
                int w = _image.Height == 0 ? h : _image.Width * h / _image.Height;
                e.Graphics.DrawImage(_image, new Rectangle(x, (r.Height - h) / 2, w, h));
                x += w + 10;
            }
            using (var bold = new Font(Font.FontFamily, Font.Size + 2, FontStyle.Bold))
            {
                TextRenderer.DrawText(e.Graphics, _title, bold, new Rectangle(x, 6, r.Width - x - 6, bold.Height + 2), ForeColor, TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
                TextRenderer.DrawText(e.Graphics, _description, Font, new Rectangle(x + 8, 10 + bold.Height, r.Width - x - 14, r.Height - 12 - bold.Height), ForeColor, TextFormatFlags.WordBreak | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
            }
            int y = r.Height - 1;
            switch (LineSeparator)
            {
                case LineSeparatorType.None: break;
                case LineSeparatorType.Double:
                    e.Graphics.DrawLine(SystemPens.ControlDark, 0, y - 2, r.Width, y - 2);
                    e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, r.Width, y);
                    break;
                case LineSeparatorType.Grey: e.Graphics.DrawLine(Pens.Gray, 0, y, r.Width, y); break;
                case LineSeparatorType.Face: e.Graphics.DrawLine(SystemPens.ControlDarkDark, 0, y, r.Width, y); break;
                case LineSeparatorType.CYAN_GREEN_1:
                    using (var b = new LinearGradientBrush(new Rectangle(0, y - 1, r.Width, 2), Color.Cyan, Color.LimeGreen, LinearGradientMode.Horizontal))
                        e.Graphics.FillRectangle(b, 0, y - 1, r.Width, 2);
                    break;
                default: e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, r.Width, y); break;
            }
        }
    }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox
{
    /// <summary>A combo box (with data binding) whose items show their image before their text.</summary>
    public partial class KryptonUltraComboBox : KryptonComboBox
    {
        public KryptonUltraComboBox() { DrawMode = DrawMode.OwnerDrawFixed; }

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index >= 0 && e.Index < Items.Count)
            {
                object item = Items[e.Index];
                Rectangle r = e.Bounds;
                if (item is KryptonListItem li && li.Image != null)
                {
                    int h = Math.Min(16, r.Height);
                    e.Graphics.DrawImage(li.Image, new Rectangle(r.X + 2, r.Y + (r.Height - h) / 2, h, h));
                    r.X += h + 6;
                    r.Width -= h + 6;
                }
                TextRenderer.DrawText(e.Graphics, GetItemText(item), e.Font, r, e.ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.NoPrefix);
            }
            e.DrawFocusRectangle();
            base.OnDrawItem(e);
        }
    }

    public partial class KryptonCheckedListItem : KryptonListItem
    {
        public KryptonCheckedListItem(string shortText, string longText, Image image, CheckState checkState) : base(shortText, longText, image)
        {
            CheckState = checkState;
        }

        public CheckState CheckState { get; set; }
    }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonPictureBox
{
    public partial class KryptonPictureBox : PictureBox
    {
        public KryptonPictureBox() { }
        public KryptonPictureBox(IContainer container) { container?.Add(this); }
    }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonTooltip
{
    public partial class KryptonToolTip : ToolTip
    {
        public KryptonToolTip() { }
        public KryptonToolTip(IContainer container) : base(container) { }
    }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonStatusLabel
{
    /// <summary>A label with a status sign before its text: a turning wheel while Doing, then the Complete, Failed or Cancelled image.</summary>
    public partial class KryptonStatusLabel : KryptonLabel
    {
        public enum CurrentStatus { Doing, Done, Failed, Aborted }

        const int SignWidth = 20;
        readonly Timer _timer = new Timer { Interval = 100 };
        CurrentStatus _status;
        int _frame;

        public KryptonStatusLabel()
        {
            Padding = new Padding(SignWidth, 0, 0, 0);
            _timer.Tick += (s, e) => { _frame = (_frame + 1) % 8; Invalidate(); };
        }

        public CurrentStatus Status { get => _status; set { _status = value; Invalidate(); } }
        public Color ProgressForeColor { get; set; } = Color.FromArgb(58, 58, 58);
        public Image Complete { get; set; }
        public Image Failed { get; set; }
        public Image Cancelled { get; set; }

        public bool IsAnimated
        {
            get => _timer.Enabled;
            set { if (value) StartAnimation(); else StopAnimation(); }
        }

        public void StartAnimation() => _timer.Start();

        public void StopAnimation()
        {
            _timer.Stop();
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int y = (Height - 16) / 2;
            Image sign = _status == CurrentStatus.Done ? Complete : _status == CurrentStatus.Failed ? Failed : _status == CurrentStatus.Aborted ? Cancelled : null;
            if (_status == CurrentStatus.Doing)
            {
                e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
                for (int i = 0; i < 8; i++)
                {
                    double a = Math.PI * 2 * i / 8;
                    int alpha = 40 + 215 * ((i - _frame + 8) % 8) / 7;
                    using (var b = new SolidBrush(Color.FromArgb(alpha, ProgressForeColor)))
                        e.Graphics.FillEllipse(b, 8 + (float)(5 * Math.Cos(a)) - 2, y + 8 + (float)(5 * Math.Sin(a)) - 2, 4, 4);
                }
            }
            else if (sign != null)
                e.Graphics.DrawImage(sign, new Rectangle(0, y, 16, 16));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _timer.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace JDHSoftware.Krypton.Toolkit.RatingBar
{
    public partial class RatingBarRateEventArgs : EventArgs
    {
        public RatingBarRateEventArgs(float newRate) { NewRate = newRate; }
        public float NewRate { get; }
    }

    /// <summary>A row of IconsCount icons; a click on the n-th icon sets Rate to n (a click left of the first icon sets 0).</summary>
    public partial class RatingBar : Control
    {
        float _rate;
        byte _count = 5;

        public RatingBar()
        {
            DoubleBuffered = true;
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
        }

        public event EventHandler<RatingBarRateEventArgs> RateChanged;

        public Image IconEmpty { get; set; }
        public Image IconHalf { get; set; }
        public Image IconFull { get; set; }
        public Color BarBackColor { get; set; } = Color.Transparent;
        public byte Gap { get; set; } = 1;
        public byte IconsCount { get => _count; set { _count = value; Invalidate(); } }

        public float Rate
        {
            get => _rate;
            set
            {
                value = Math.Max(0, Math.Min(_count, value));
                if (_rate == value) return;
                _rate = value;
                Invalidate();
                RateChanged?.Invoke(this, new RatingBarRateEventArgs(value));
            }
        }

        int IconSize => Math.Max(8, Math.Min(Math.Min(Height - 2, Width / Math.Max(1, (int)_count) - Gap), IconFull?.Width ?? 16));

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left) return;
            int step = IconSize + Gap;
            Rate = e.X < 2 ? 0 : Math.Min(_count, e.X / step + 1);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (BarBackColor.A > 0) using (var b = new SolidBrush(BarBackColor)) e.Graphics.FillRectangle(b, ClientRectangle);
            int size = IconSize;
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            for (int i = 0; i < _count; i++)
            {
                var r = new Rectangle(i * (size + Gap), (Height - size) / 2, size, size);
                float fill = Math.Max(0, Math.Min(1, _rate - i));
                Image icon = fill >= 1 ? IconFull : fill >= 0.5f ? IconHalf : IconEmpty;
                if (icon != null) { e.Graphics.DrawImage(icon, r); continue; }
                PointF[] star = Star(r);
                if (fill >= 1) e.Graphics.FillPolygon(Brushes.Gold, star);
                else if (fill >= 0.5f)
                {
                    GraphicsState s = e.Graphics.Save();
                    e.Graphics.IntersectClip(new Rectangle(r.X, r.Y, r.Width / 2, r.Height));
                    e.Graphics.FillPolygon(Brushes.Gold, star);
                    e.Graphics.Restore(s);
                }
                e.Graphics.DrawPolygon(Pens.DarkGoldenrod, star);
            }
        }

        static PointF[] Star(Rectangle r)
        {
            var pts = new PointF[10];
            float cx = r.X + r.Width / 2f, cy = r.Y + r.Height / 2f;
            for (int i = 0; i < 10; i++)
            {
                double a = -Math.PI / 2 + i * Math.PI / 5;
                float rad = i % 2 == 0 ? r.Width / 2f : r.Width / 5f;
                pts[i] = new PointF(cx + (float)(rad * Math.Cos(a)), cy + (float)(rad * Math.Sin(a)));
            }
            return pts;
        }
    }
}

namespace JDHSoftware.Krypton.Toolkit.KryptonChart
{
    /// <summary>Chart series colours that go with each Krypton palette.</summary>
    public static partial class KryptonChartPalette
    {
        static readonly Dictionary<string, int[]> Families = new Dictionary<string, int[]>
        {
            ["Blue"] = new[] { 0x4F81BD, 0x9BBB59, 0xC0504D, 0x8064A2, 0x4BACC6, 0xF79646, 0x2C4D75, 0x77933C },
            ["Silver"] = new[] { 0x7F8FA9, 0x4A66AC, 0x629DD1, 0x297FD5, 0x5AA2AE, 0x9D90A0, 0xA5A5A5, 0x3B5998 },
            ["Black"] = new[] { 0x5B9BD5, 0xED7D31, 0xA5A5A5, 0xFFC000, 0x4472C4, 0x70AD47, 0x264478, 0x9E480E },
            ["Sparkle"] = new[] { 0xF79646, 0x8064A2, 0x4BACC6, 0x9BBB59, 0xC0504D, 0x4F81BD, 0xE46C0A, 0x604A7B },
            ["Other"] = new[] { 0x2B579A, 0x217346, 0xB7472A, 0x80397B, 0x0072C6, 0xD24726, 0x5C2D91, 0x008272 },
        };

        public static Color[] GetColors(PaletteModeManager mode)
        {
            string name = mode.ToString();
            string family = name.Contains("Blue") ? "Blue" : name.Contains("Silver") ? "Silver" : name.Contains("Black") ? "Black" : name.StartsWith("Sparkle") ? "Sparkle" : "Other";
            return Array.ConvertAll(Families[family], c => Color.FromArgb(255, Color.FromArgb(c)));
        }
    }
}
