// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonOutlookGrid groups (default, alphabetic, date-time, price) and their helpers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.CustomColumns;

namespace JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
{
    /// <summary>A group of rows sharing one value of a grouped column.</summary>
    public interface IOutlookGridGroup : IComparable, ICloneable
    {
        string Text { get; }
        object Value { get; set; }
        OutlookGridColumn Column { get; set; }
        IOutlookGridGroup ParentGroup { get; set; }
        bool Collapsed { get; set; }
        int Height { get; set; }
        Image GroupImage { get; set; }
        string FormatStyle { get; set; }
        string OneItemText { get; set; }
        string XXXItemsText { get; set; }
        bool AllowHiddenWhenGrouped { get; set; }
        bool SortBySummaryCount { get; set; }
        int ItemCount { get; set; }
        int Level { get; set; }
        List<OutlookGridRow> Rows { get; }
        OutlookGridGroupCollection Children { get; }
    }

    /// <summary>Groups rows by equal cell values; Text reads "Header: value (n items)".</summary>
    public partial class OutlookGridDefaultGroup : IOutlookGridGroup
    {
        /// <summary>The constructor signature of groups: (IOutlookGridGroup parentGroup).</summary>
        protected static readonly Type[] GroupConstructParams = { typeof(IOutlookGridGroup) };

        protected object val;

        public OutlookGridDefaultGroup() { }

        public OutlookGridDefaultGroup(IOutlookGridGroup parentGroup) : this() { ParentGroup = parentGroup; }

        public OutlookGridColumn Column { get; set; }
        public IOutlookGridGroup ParentGroup { get; set; }
        public bool Collapsed { get; set; }
        public int Height { get; set; } = 26;
        public Image GroupImage { get; set; }
        public string FormatStyle { get; set; }
        public string OneItemText { get; set; } = "1 item";
        public string XXXItemsText { get; set; } = " items";
        public bool AllowHiddenWhenGrouped { get; set; }
        public bool SortBySummaryCount { get; set; }
        public int ItemCount { get; set; }
        public int Level { get; set; }
        public List<OutlookGridRow> Rows { get; } = new List<OutlookGridRow>();
        public OutlookGridGroupCollection Children { get; private set; } = new OutlookGridGroupCollection();

        public virtual object Value { get => val; set => val = value; }

        /// <summary>
        /// The value text in this stub ignores FormatStyle, and a missing value gives an empty
        /// string. The library's default group formats the value with FormatStyle when one is set
        /// and shows a localized "Unknown" for no value.
        /// </summary>
        public virtual string Text =>
            string.Format("{0}: {1} ({2})", Column?.DataGridViewColumn?.HeaderText, ValueText(Value),
                ItemCount == 1 ? OneItemText : ItemCount.ToString() + XXXItemsText);

        internal static string ValueText(object value)
        {
            if (value == null || value is DBNull) return "";
            if (value is IEnumerable<Token> tokens) return string.Join(", ", tokens);
            if (value is Image img) return img.Tag?.ToString() ?? "";
            if (value is IFormattable f) return f.ToString(null, CultureInfo.CurrentCulture);
            return value.ToString();
        }

        /// <summary>Copies the settings of the column's template group onto a new group.</summary>
        internal virtual void CopySettings(IOutlookGridGroup template)
        {
            Column = template.Column;
            Height = template.Height;
            GroupImage = template.GroupImage;
            FormatStyle = template.FormatStyle;
            OneItemText = template.OneItemText;
            XXXItemsText = template.XXXItemsText;
            AllowHiddenWhenGrouped = template.AllowHiddenWhenGrouped;
            SortBySummaryCount = template.SortBySummaryCount;
        }

        public virtual object Clone()
        {
            var g = (OutlookGridDefaultGroup)GetType().GetConstructor(GroupConstructParams).Invoke(new object[] { ParentGroup });
            g.CopySettings(this);
            g.Value = Value;
            g.Collapsed = Collapsed;
            CloneChildren(this, g);
            return g;
        }

        protected static void CloneChildren(OutlookGridDefaultGroup source, OutlookGridDefaultGroup destination)
        {
            destination.Children = new OutlookGridGroupCollection();
            foreach (IOutlookGridGroup child in source.Children)
                destination.Children.Add((IOutlookGridGroup)child.Clone());
        }

        public virtual int CompareTo(object obj)
        {
            int direction = Column != null && Column.SortDirection == SortOrder.Descending ? -1 : 1;
            object other = obj is IOutlookGridGroup g ? g.Value : obj;
            return OutlookGridGroupHelpers.CompareValues(Value, other) * direction;
        }
    }

    /// <summary>Groups by the first letter of the text; anything else goes under "#".</summary>
    public partial class OutlookGridAlphabeticGroup : OutlookGridDefaultGroup
    {
        public OutlookGridAlphabeticGroup() { }
        public OutlookGridAlphabeticGroup(IOutlookGridGroup parentGroup) : base(parentGroup) { }

        public override object Value
        {
            get => base.Value;
            set
            {
                string s = ValueText(value).Trim();
                base.Value = s.Length == 0 ? "" : char.IsLetter(s[0]) ? char.ToUpper(s[0], CultureInfo.CurrentCulture).ToString() : "#";
            }
        }
    }

    /// <summary>Groups dates by day, month, quarter, year, or (Smart) by how long ago they are.</summary>
    public partial class OutlookGridDateTimeGroup : OutlookGridDefaultGroup
    {
        public enum DateInterval { Day, Month, Quarter, Year, Smart }

        string _label = "";

        public OutlookGridDateTimeGroup() { }
        public OutlookGridDateTimeGroup(IOutlookGridGroup parentGroup) : base(parentGroup) { }

        public DateInterval Interval { get; set; } = DateInterval.Smart;

        internal override void CopySettings(IOutlookGridGroup template)
        {
            base.CopySettings(template);
            if (template is OutlookGridDateTimeGroup d) Interval = d.Interval;
        }

        /// <summary>Takes a DateTime (or DBNull/Nothing for no date) and keeps a sortable code of its bucket.</summary>
        public override object Value
        {
            get => base.Value;
            set
            {
                if (value is int code) { base.Value = code; return; }
                if (!(value is DateTime dt))
                {
                    base.Value = int.MinValue;
                    _label = (Column?.DataGridViewColumn as KryptonDataGridViewDateTimePickerColumn)?.CustomNullText ?? "";
                    return;
                }
                switch (Interval)
                {
                    case DateInterval.Day: base.Value = dt.Year * 10000 + dt.Month * 100 + dt.Day; _label = dt.ToShortDateString(); break;
                    case DateInterval.Month: base.Value = dt.Year * 10000 + dt.Month * 100; _label = dt.ToString("MMMM yyyy", CultureInfo.CurrentCulture); break;
                    case DateInterval.Quarter: base.Value = dt.Year * 10000 + (dt.Month - 1) / 3 * 100; _label = string.Format("Q{0} {1}", (dt.Month - 1) / 3 + 1, dt.Year); break;
                    case DateInterval.Year: base.Value = dt.Year * 10000; _label = dt.Year.ToString(); break;
                    default: base.Value = OutlookGridGroupHelpers.GetDateCodeNumeric(dt); _label = OutlookGridGroupHelpers.GetDayText(dt); break;
                }
            }
        }

        public override string Text =>
            string.Format("{0}: {1} ({2})", Column?.DataGridViewColumn?.HeaderText, _label, ItemCount == 1 ? OneItemText : ItemCount.ToString() + XXXItemsText);

        public override object Clone()
        {
            var g = (OutlookGridDateTimeGroup)base.Clone();
            g._label = _label;
            return g;
        }
    }

    /// <summary>Groups prices into bands: free, up to 5, 10, 20, 30, 50, 100, and more.</summary>
    public partial class OutlookGridPriceGroup : OutlookGridDefaultGroup
    {
        static readonly int[] Bands = { 0, 5, 10, 20, 30, 50, 100 };

        public OutlookGridPriceGroup() { }
        public OutlookGridPriceGroup(IOutlookGridGroup parentGroup) : base(parentGroup) { }

        /// <summary>Keeps the band's upper bound, -1 for no price and int.MaxValue above the last band.</summary>
        public override object Value
        {
            get => base.Value;
            set
            {
                if (value is int code) { base.Value = code; return; }
                if (value == null || value is DBNull) { base.Value = -1; return; }
                decimal price = Convert.ToDecimal(value, CultureInfo.CurrentCulture);
                int band = int.MaxValue;
                foreach (int b in Bands) if (price <= b) { band = b; break; }
                base.Value = band;
            }
        }

        public override string Text
        {
            get
            {
                int band = base.Value is int b ? b : -1;
                string label = band < 0 ? "" : band == 0 ? "0" : band == int.MaxValue
                    ? "> " + 100m.ToString("C0", CultureInfo.CurrentCulture) : "<= " + ((decimal)band).ToString("C0", CultureInfo.CurrentCulture);
                return string.Format("{0}: {1} ({2})", Column?.DataGridViewColumn?.HeaderText, label, ItemCount == 1 ? OneItemText : ItemCount.ToString() + XXXItemsText);
            }
        }
    }

    /// <summary>The top-level groups (or the sub-groups of a group) built by the last Fill.</summary>
    public partial class OutlookGridGroupCollection : List<IOutlookGridGroup>
    {
        public IOutlookGridGroup ParentGroup { get; set; }
    }

    public static partial class OutlookGridGroupHelpers
    {
        /// <summary>Orders two cell or group values: no value first, then by the values' own order, else by text.</summary>
        internal static int CompareValues(object x, object y)
        {
            x = Plain(x); y = Plain(y);
            if (x == null) return y == null ? 0 : -1;
            if (y == null) return 1;
            if (x.GetType() == y.GetType() && x is IComparable c) return c.CompareTo(y);
            if (IsNumber(x) && IsNumber(y)) return Convert.ToDecimal(x).CompareTo(Convert.ToDecimal(y));
            return string.Compare(OutlookGridDefaultGroup.ValueText(x), OutlookGridDefaultGroup.ValueText(y), StringComparison.CurrentCulture);
        }

        /// <summary>The value a cell is sorted and grouped by: the text of a TextAndImage or Token, Nothing for DBNull.</summary>
        internal static object Plain(object v)
        {
            if (v is DBNull) return null;
            if (v is TextAndImage ti) return ti.Text;
            if (v is Token t) return t.Text;
            if (v is IEnumerable<Token> list) return string.Join(", ", list);
            if (v is Image img) return img.Tag ?? img;
            return v;
        }

        static bool IsNumber(object v) => v is int || v is long || v is short || v is byte || v is double || v is float || v is decimal;

        /// <summary>Relative label of a day: Later, Tomorrow, Today, Yesterday, a weekday of the last week,
        /// Last week, Two/Three weeks ago; older days of this year give their month, earlier ones their year.</summary>
        public static string GetDayText(DateTime date)
        {
            int days = (DateTime.Today - date.Date).Days;
            if (days < -1) return "Later";
            if (days == -1) return "Tomorrow";
            if (days == 0) return "Today";
            if (days == 1) return "Yesterday";
            if (days < 7) return CultureInfo.CurrentCulture.DateTimeFormat.GetDayName(date.DayOfWeek);
            if (days < 14) return "Last week";
            if (days < 21) return "Two weeks ago";
            if (days < 28) return "Three weeks ago";
            if (date.Year == DateTime.Today.Year) return CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(date.Month);
            return date.Year.ToString();
        }

        /// <summary>A number that grows with the date and is equal for the dates sharing one GetDayText label (yyyyMMdd of the bucket's start).</summary>
        public static int GetDateCodeNumeric(DateTime date)
        {
            DateTime today = DateTime.Today;
            int days = (today - date.Date).Days;
            DateTime start;
            if (days < -1) return 99991231;
            if (days < 7) start = date.Date;
            else if (days < 14) start = today.AddDays(-13);
            else if (days < 21) start = today.AddDays(-20);
            else if (days < 28) start = today.AddDays(-27);
            else if (date.Year == today.Year) start = new DateTime(date.Year, date.Month, 1);
            else start = new DateTime(date.Year, 1, 1);
            return start.Year * 10000 + start.Month * 100 + start.Day;
        }
    }
}
