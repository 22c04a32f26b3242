// Stand-in for ComponentFactory.Krypton.Toolkit (not served): CommonHelper's text conversions used by layout files (added by the JDHSoftware stand-in's helper).
using System;
using System.Drawing;
using System.Globalization;

namespace ComponentFactory.Krypton.Toolkit
{
    public static partial class CommonHelper
    {
        /// <summary>
        /// Trimmed "1", "yes" or any-case "true" count as true in this stub, while Krypton's own
        /// StringToBool accepts only the exact text "True".
        /// </summary>
        public static bool StringToBool(string s)
        {
            if (string.IsNullOrEmpty(s)) return false;
            s = s.Trim();
            return s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase) || s.Equals("yes", StringComparison.OrdinalIgnoreCase);
        }

        public static string PointToString(Point p) => string.Format(CultureInfo.InvariantCulture, "{0},{1}", p.X, p.Y);
        public static string SizeToString(Size s) => string.Format(CultureInfo.InvariantCulture, "{0},{1}", s.Width, s.Height);

        public static Point StringToPoint(string s)
        {
            int[] v = TwoInts(s);
            return new Point(v[0], v[1]);
        }

        public static Size StringToSize(string s)
        {
            int[] v = TwoInts(s);
            return new Size(v[0], v[1]);
        }

        static int[] TwoInts(string s)
        {
            string[] parts = (s ?? "").Split(',');
            return new[] { int.Parse(parts[0].Trim(), CultureInfo.InvariantCulture), int.Parse(parts[1].Trim(), CultureInfo.InvariantCulture) };
        }
    }
}
