// Stand-in for ComponentFactory.Krypton.Toolkit (not served): looks, palettes and their enums (accepted and ignored).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Toolkit
{
    public enum PaletteDrawBorders { None = 0, Top = 1, Bottom = 2, TopBottom = 3, Left = 4, Right = 8, LeftRight = 12, All = 15, Inherit = 16 }
    public enum InheritBool { Inherit, True, False }
    public enum PaletteState { Disabled = 1, Normal = 2, Tracking = 4, Pressed = 8, CheckedNormal = 16 }
    public enum PaletteMode { Global, ProfessionalSystem, ProfessionalOffice2003, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Office2013, Office2013White, SparkleBlue, SparkleOrange, SparklePurple, Custom }
    public enum PaletteModeManager { ProfessionalSystem, ProfessionalOffice2003, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Office2013, Office2013White, SparkleBlue, SparkleOrange, SparklePurple, Custom }
    public enum PaletteRelativeAlign { Inherit = -1, Near = 0, Center = 1, Far = 2 }
    public enum PaletteTextTrim { Inherit = -1, Hide, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum PaletteImageStyle { Inherit = -1, Stretch, Tile, TileFlipX, TileFlipY, TileFlipXY, CenterLeft, CenterMiddle, CenterRight, TopLeft, TopMiddle, TopRight, BottomLeft, BottomMiddle, BottomRight }
    public enum PaletteBackStyle { GridBackgroundSheet = 57, PanelClient = 1, PanelAlternate, PanelRibbonInactive, PanelCustom1, GroupForm, GroupBackground, GroupBackClassic, GroupClusterMini, ButtonButtonCheckedPressed, ControlClient, ControlAlternate, HeaderPrimary, HeaderSecondary, FormMain, InputControlStandalone }
    public enum PaletteBorderStyle { ControlClient = 1, ControlAlternate, GroupForm, InputControlStandalone, HeaderPrimary, ButtonStandalone, GridDataCellSheet = 46 }
    public enum PaletteContentStyle { LabelNormalPanel = 1, LabelBoldPanel, InputControlStandalone, ButtonStandalone, InputControlItemText = 45 }
    public enum LabelStyle { NormalControl, BoldControl, ItalicControl, TitleControl, NormalPanel, BoldPanel, ItalicPanel, TitlePanel, GroupBoxCaption, ToolTip, SuperTip, KeyTip, Custom1, Custom2, Custom3, Alert }
    public enum ButtonStyle { Standalone, Alternate, LowProfile, BreadCrumb, ListItem, Cluster, Gallery, NavigatorStack, NavigatorOverflow, NavigatorMini, InputControl, ButtonSpec, Form, FormClose, Command, Custom1, Custom2, Custom3 }
    public enum HeaderStyle { Primary, Secondary, DockInactive, DockActive, Form, Calendar, Custom1, Custom2 }
    public enum TabStyle { HighProfile, StandardProfile, LowProfile, OneNote, Dock, DockAutoHidden, Custom1, Custom2, Custom3 }
    public enum TabBorderStyle { SquareEqualSmall, SquareEqualMedium, SquareEqualLarge, SquareOutsizeSmall, SquareOutsizeMedium, SquareOutsizeLarge, RoundedEqualSmall, RoundedEqualMedium, RoundedEqualLarge, OneNote }
    public enum DataGridViewStyle { List, Sheet, Custom1, Mixed }
    public enum GridStyle { List, Sheet, Custom1 }
    public enum ButtonEnabled { Container, True, False }
    public enum ButtonCheckState { NotCheckButton, Checked, Unchecked }
    public enum PaletteButtonSpecStyle { Generic, Close, Context, Next, Previous, ArrowLeft, ArrowRight, ArrowUp, ArrowDown, DropDown, PinVertical, PinHorizontal, FormClose, FormMin, FormMax, FormRestore, PendantClose, PendantMin, PendantRestore, WorkspaceMaximize, WorkspaceRestore, RibbonMinimize, RibbonExpand }
    public enum PaletteButtonStyle { Inherit, Standalone, Alternate, LowProfile, BreadCrumb, ListItem, ButtonSpec, Cluster, Gallery, NavigatorStack, NavigatorOverflow, NavigatorMini, InputControl, Form, FormClose, Command, Custom1, Custom2, Custom3 }
    public enum PaletteRelativeEdgeAlign { Inherit, Near, Far }
    public enum PaletteButtonOrientation { Inherit, Auto, FixedTop, FixedBottom, FixedLeft, FixedRight }
    public enum RelativePositionAlign { Near, Center, Far }
    public enum VisualOrientation { Top, Bottom, Left, Right }
    public enum InputControlStyle { Standalone, Ribbon, Custom1 }

    // One settable "look" used for every state and part (StateCommon.Back.Color1, StateCommon.Content.ShortText.Font, ...).
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public partial class PaletteLook
    {
        /// <summary>
        /// Each sub-look is created on first read and then kept, so chained settings such as
        /// StateCommon.Back.Color1 always reach the same object. Unlike Krypton's separate palette
        /// classes for each part, every part here is this one class, and its values are only
        /// stored.
        /// </summary>
        PaletteLook _back, _border, _content, _shortText, _longText, _headerPrimary, _headerSecondary, _node, _item, _header, _page;
        public PaletteLook Back => _back ??= new PaletteLook();
        public PaletteLook Border => _border ??= new PaletteLook();
        public PaletteLook Content => _content ??= new PaletteLook();
        public PaletteLook ShortText => _shortText ??= new PaletteLook();
        public PaletteLook LongText => _longText ??= new PaletteLook();
        public PaletteLook HeaderPrimary => _headerPrimary ??= new PaletteLook();
        public PaletteLook HeaderSecondary => _headerSecondary ??= new PaletteLook();
        public PaletteLook Header => _header ??= new PaletteLook();
        public PaletteLook Node => _node ??= new PaletteLook();
        public PaletteLook Item => _item ??= new PaletteLook();
        public PaletteLook Page => _page ??= new PaletteLook();
        public Color Color { get; set; }
        public Color Color1 { get; set; }
        public PaletteDrawBorders DrawBorders { get; set; } = PaletteDrawBorders.Inherit;
        public InheritBool Draw { get; set; }
        public Font Font { get; set; }
        public PaletteRelativeAlign TextH { get; set; } = PaletteRelativeAlign.Inherit;
        public PaletteTextTrim Trim { get; set; } = PaletteTextTrim.Inherit;
        public PaletteImageStyle ImageStyle { get; set; } = PaletteImageStyle.Inherit;
        public Image Image { get; set; }
        public int AdjacentGap { get; set; } = -1;
        public int Width { get; set; } = -1;
        public Padding Padding { get; set; } = new Padding(-1);
    }

    public interface IPalette
    {
        Color GetBackColor1(PaletteBackStyle style, PaletteState state);
        Color GetBorderColor1(PaletteBorderStyle style, PaletteState state);
        Color GetContentShortTextColor1(PaletteContentStyle style, PaletteState state);
    }

    // Colours of the system look, the only one drawn here.
    public partial class PaletteBase : Component, IPalette
    {
        /// <summary>
        /// Gives the highlight colour for the checked-pressed button back, the window colour for
        /// the grid sheet background and the control colour for every other style. The state
        /// argument is ignored, whereas Krypton palettes give colours by both style and state.
        /// </summary>
        public virtual Color GetBackColor1(PaletteBackStyle style, PaletteState state) =>
            style == PaletteBackStyle.ButtonButtonCheckedPressed ? SystemColors.Highlight : style == PaletteBackStyle.GridBackgroundSheet ? SystemColors.Window : SystemColors.Control;
        /// <summary>
        /// Border and text colours are fixed whatever the style or state.
        /// </summary>
        public virtual Color GetBorderColor1(PaletteBorderStyle style, PaletteState state) => SystemColors.ControlDark;
        public virtual Color GetContentShortTextColor1(PaletteContentStyle style, PaletteState state) => SystemColors.ControlText;
    }

    public partial class KryptonColorTable : ProfessionalColorTable { }
}
