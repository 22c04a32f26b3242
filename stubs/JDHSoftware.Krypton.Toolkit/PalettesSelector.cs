// Stand-in for JDHSoftware.Krypton.Toolkit (not served): PalettesSelector (palette context menu and drop button).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using ComponentFactory.Krypton.Toolkit;

namespace JDHSoftware.Krypton.Toolkit.PalettesSelector
{
    /// <summary>A palette kept as XML under a unique name.</summary>
    public partial class CustomPalette
    {
        public string DisplayName { get; set; }
        public string PaletteXml { get; set; }
        public string UniqueName { get; set; }
        KryptonPalette _palette;
        /// <summary>The palette that applies this one (its looks are accepted and ignored).</summary>
        public KryptonPalette Palette => _palette ?? (_palette = new KryptonPalette());
        public override string ToString() => DisplayName;
    }

    public partial class PaletteSelectedEventArgs : EventArgs
    {
        public PaletteSelectedEventArgs(PaletteModeManager paletteMode, CustomPalette customPalette)
        {
            PaletteMode = paletteMode;
            CustomPalette = customPalette;
        }

        public PaletteModeManager PaletteMode { get; }
        /// <summary>The chosen custom palette when PaletteMode is Custom.</summary>
        public CustomPalette CustomPalette { get; }
    }

    /// <summary>Builds the palette items (built-in modes, then the custom palettes); a click applies the palette to the manager.</summary>
    static class PaletteItems
    {
        internal static void Build(KryptonContextMenuCollection items, KryptonManager manager, List<CustomPalette> customs, Action<PaletteSelectedEventArgs> selected)
        {
            items.Clear();
            var list = new KryptonContextMenuItems();
            PaletteModeManager current = manager?.GlobalPaletteMode ?? PaletteModeManager.Office2007Blue;
            foreach (PaletteModeManager mode in Enum.GetValues(typeof(PaletteModeManager)))
            {
                if (mode == PaletteModeManager.Custom) continue;
                PaletteModeManager m = mode;
                list.Items.Add(new KryptonContextMenuItem(mode.ToString(), (s, e) =>
                {
                    if (manager != null) manager.GlobalPaletteMode = m;
                    selected(new PaletteSelectedEventArgs(m, null));
                }) { Checked = current == mode });
            }
            items.Add(list);
            if (customs.Count == 0) return;
            items.Add(new KryptonContextMenuSeparator());
            var customItems = new KryptonContextMenuItems();
            foreach (CustomPalette p in customs)
            {
                CustomPalette c = p;
                customItems.Items.Add(new KryptonContextMenuItem(c.DisplayName, (s, e) =>
                {
                    if (manager != null) manager.GlobalPalette = c.Palette;
                    selected(new PaletteSelectedEventArgs(PaletteModeManager.Custom, c));
                }) { Checked = manager?.GlobalPalette == c.Palette });
            }
            items.Add(customItems);
        }
    }

    public partial class KryptonPaletteContextMenu : KryptonContextMenu
    {
        public KryptonPaletteContextMenu()
        {
            Opening += (s, e) => PaletteItems.Build(Items, KryptonManager, CustomPalettes, a => PaletteSelected?.Invoke(this, a));
        }

        public event EventHandler<PaletteSelectedEventArgs> PaletteSelected;
        public List<CustomPalette> CustomPalettes { get; } = new List<CustomPalette>();
        public KryptonManager KryptonManager { get; set; }
    }

    public partial class KryptonPaletteDropButton : KryptonDropButton
    {
        public KryptonPaletteDropButton()
        {
            Splitter = false;
            KryptonContextMenu = new KryptonContextMenu();
            KryptonContextMenu.Opening += (s, e) => PaletteItems.Build(KryptonContextMenu.Items, KryptonManager, CustomPalettes, a => PaletteSelected?.Invoke(this, a));
        }

        public event EventHandler<PaletteSelectedEventArgs> PaletteSelected;
        public List<CustomPalette> CustomPalettes { get; } = new List<CustomPalette>();
        public KryptonManager KryptonManager { get; set; }
    }
}
