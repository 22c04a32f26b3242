// Stand-in for JDHSoftware.Krypton.Toolkit (not served): KryptonOutlookGrid.Formatting (conditional formatting rules and their params).
using System.Drawing;

namespace JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.Formatting
{
    public enum EnumConditionalFormatType { Bar, ColorScaleTwoColors, ColorScaleThreeColors }

    public interface IFormatParams { }

    /// <summary>A rule colouring the cells of one column (found by its Name) from their numeric values.</summary>
    public partial class ConditionalFormatting
    {
        public ConditionalFormatting() { }

        public ConditionalFormatting(string columnName, EnumConditionalFormatType formatType, IFormatParams formatParams)
        {
            ColumnName = columnName;
            FormatType = formatType;
            FormatParams = formatParams;
        }

        public string ColumnName { get; set; }
        public EnumConditionalFormatType FormatType { get; set; }
        public IFormatParams FormatParams { get; set; }
        internal double Minimum { get; set; }
        internal double Maximum { get; set; }
    }

    public partial class BarParams : IFormatParams
    {
        public BarParams(Color barColor, bool gradientFill) { BarColor = barColor; GradientFill = gradientFill; }
        public Color BarColor { get; set; }
        public bool GradientFill { get; set; }
    }

    public partial class TwoColorsParams : IFormatParams
    {
        public TwoColorsParams(Color minimumColor, Color maximumColor) { MinimumColor = minimumColor; MaximumColor = maximumColor; }
        public Color MinimumColor { get; set; }
        public Color MaximumColor { get; set; }
    }

    public partial class ThreeColorsParams : IFormatParams
    {
        public ThreeColorsParams(Color minimumColor, Color mediumColor, Color maximumColor)
        {
            MinimumColor = minimumColor; MediumColor = mediumColor; MaximumColor = maximumColor;
        }
        public Color MinimumColor { get; set; }
        public Color MediumColor { get; set; }
        public Color MaximumColor { get; set; }
    }
}
