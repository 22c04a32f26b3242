// Stand-in for ComponentFactory.Krypton.Docking (not served): a manager that places pages in a workspace of cells and in panels docked to edges, and saves/loads the layout XML.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using ComponentFactory.Krypton.Navigator;
using ComponentFactory.Krypton.Toolkit;
using ComponentFactory.Krypton.Workspace;

namespace ComponentFactory.Krypton.Docking
{
    public enum DockingEdge { Top, Bottom, Left, Right }
    public enum DockingCloseRequest { None, RemovePage, RemovePageAndDispose, HidePage }

    public partial class UniqueNameEventArgs : EventArgs
    {
        public UniqueNameEventArgs(string uniqueName) { UniqueName = uniqueName; }
        public string UniqueName { get; }
    }

    public partial class CloseRequestEventArgs : UniqueNameEventArgs
    {
        public CloseRequestEventArgs(string uniqueName, DockingCloseRequest closeRequest) : base(uniqueName) { CloseRequest = closeRequest; }
        public DockingCloseRequest CloseRequest { get; set; }
    }

    public partial class PagesEventArgs : EventArgs
    {
        public PagesEventArgs(KryptonPageCollection pages) { Pages = pages; }
        public KryptonPageCollection Pages { get; }
    }

    public partial class DockGlobalSavingEventArgs : EventArgs
    {
        public DockGlobalSavingEventArgs(XmlWriter writer) { XmlWriter = writer; }
        public XmlWriter XmlWriter { get; }
    }

    public partial class DockGlobalLoadingEventArgs : EventArgs
    {
        public DockGlobalLoadingEventArgs(XmlReader reader) { XmlReader = reader; }
        public XmlReader XmlReader { get; }
    }

    public partial class DockPageSavingEventArgs : EventArgs
    {
        public DockPageSavingEventArgs(XmlWriter writer, KryptonPage page) { XmlWriter = writer; Page = page; }
        public XmlWriter XmlWriter { get; }
        public KryptonPage Page { get; }
    }

    public partial class DockPageLoadingEventArgs : EventArgs
    {
        public DockPageLoadingEventArgs(XmlReader reader, KryptonPage page) { XmlReader = reader; Page = page; }
        public XmlReader XmlReader { get; }
        public KryptonPage Page { get; }
    }

    public partial class RecreateLoadingPageEventArgs : CancelEventArgs
    {
        public RecreateLoadingPageEventArgs(string uniqueName) { UniqueName = uniqueName; }
        public string UniqueName { get; }
        public KryptonPage Page { get; set; }
    }

    // Page kinds the real manager puts in place of stored or auto-hidden pages; this one never makes them.
    public partial class KryptonStorePage : KryptonPage { }
    public partial class KryptonAutoHiddenProxyPage : KryptonPage
    {
        public KryptonAutoHiddenProxyPage(KryptonPage page) { Page = page; }
        public KryptonPage Page { get; }
    }

    public partial class DockingManagerStrings
    {
        public string TextAutoHide { get; set; }
        public string TextClose { get; set; }
        public string TextCloseAllButThis { get; set; }
        public string TextDock { get; set; }
        public string TextFloat { get; set; }
        public string TextHide { get; set; }
        public string TextTabbedDocument { get; set; }
        public string TextWindowLocation { get; set; }
    }

    public partial class KryptonDockingWorkspace
    {
        internal KryptonDockingWorkspace(string name, KryptonDockableWorkspace control) { Name = name; DockableWorkspaceControl = control; }
        public string Name { get; }
        public KryptonDockableWorkspace DockableWorkspaceControl { get; }
        public void SelectPage(string uniqueName)
        {
            foreach (var cell in DockableWorkspaceControl.Cells())
                foreach (var p in cell.Pages)
                    if (p.UniqueName == uniqueName) { cell.SelectedPage = p; DockableWorkspaceControl.ActiveCell = cell; return; }
        }
        public void RemoveAllPages(bool disposePage) => DockableWorkspaceControl.RemoveAllPages(disposePage);
    }

    public partial class KryptonDockingControl
    {
        internal KryptonDockingControl(string name, Control control) { Name = name; Control = control; }
        public string Name { get; }
        public Control Control { get; }
    }

    public partial class KryptonDockingFloating { }

    // Pages docked to one edge: a navigator in a panel docked to that edge, with a splitter.
    public partial class KryptonDockingDockspace
    {
        internal readonly Panel Panel = new Panel();
        internal readonly Splitter Splitter = new Splitter();
        internal readonly KryptonNavigator Navigator = new KryptonNavigator { Dock = DockStyle.Fill };
        internal KryptonDockingDockspace(KryptonDockingManager manager, DockingEdge edge, Control host)
        {
            Edge = edge;
            Panel.Dock = Splitter.Dock = edge == DockingEdge.Top ? DockStyle.Top : edge == DockingEdge.Bottom ? DockStyle.Bottom : edge == DockingEdge.Left ? DockStyle.Left : DockStyle.Right;
            Panel.Size = new Size(250, 200);
            Panel.Controls.Add(Navigator);
            var close = new ButtonSpecNavigator { Type = PaletteButtonSpecStyle.Close };
            close.Click += (s, e) => manager.CloseDockedPage(this, Navigator.SelectedPage);
            Navigator.Button.ButtonSpecs.Add(close);
            // Docked controls are laid out from the last child to the first: the panel before its splitter, the fill control last.
            host.Controls.Add(Panel);
            host.Controls.Add(Splitter);
            host.Controls.SetChildIndex(Splitter, host.Controls.GetChildIndex(Panel));
        }
        public DockingEdge Edge { get; }
        internal void UpdateVisible() => Panel.Visible = Splitter.Visible = Navigator.Pages.Any(p => p.LastVisibleSet);
        internal void Remove()
        {
            Navigator.Pages.Clear();
            Panel.Parent?.Controls.Remove(Splitter);
            Panel.Parent?.Controls.Remove(Panel);
            Panel.Dispose();
            Splitter.Dispose();
        }
    }

    public partial class KryptonDockingManager : Component
    {
        KryptonDockingWorkspace _workspace;
        KryptonDockingControl _control;
        readonly List<KryptonDockingDockspace> _dockspaces = new List<KryptonDockingDockspace>();

        public DockingManagerStrings Strings { get; } = new DockingManagerStrings();
        public event EventHandler<DockGlobalSavingEventArgs> GlobalSaving;
        public event EventHandler<DockGlobalLoadingEventArgs> GlobalLoading;
        public event EventHandler<DockPageSavingEventArgs> PageSaving;
        public event EventHandler<DockPageLoadingEventArgs> PageLoading;
        public event EventHandler<RecreateLoadingPageEventArgs> RecreateLoadingPage;
        public event EventHandler<PagesEventArgs> OrphanedPages;
        public event EventHandler<CloseRequestEventArgs> PageCloseRequest;

        /// <summary>
        /// Only one workspace is kept here, so a second call replaces the first and
        /// FindDockingWorkspace then matches only the newest name. The real manager can manage
        /// several workspaces side by side.
        /// </summary>
        public KryptonDockingWorkspace ManageWorkspace(string name, KryptonDockableWorkspace workspace) => _workspace = new KryptonDockingWorkspace(name, workspace);
        public KryptonDockingControl ManageControl(string name, Control control, KryptonDockingWorkspace obscure) => _control = new KryptonDockingControl(name, control);
        /// <summary>
        /// In this stub the name and owner are ignored and an empty object is returned, so no page
        /// can ever be floated in a window of its own. The real manager registers a floating
        /// element that hosts pages in separate floating windows.
        /// </summary>
        public KryptonDockingFloating ManageFloating(string name, Form owner) => new KryptonDockingFloating();
        public KryptonDockingWorkspace FindDockingWorkspace(string path) => _workspace != null && _workspace.Name == path ? _workspace : null;

        public KryptonDockingDockspace AddDockspace(string path, DockingEdge edge, KryptonPage[] pages)
        {
            var d = new KryptonDockingDockspace(this, edge, _control.Control);
            _dockspaces.Add(d);
            d.Navigator.Pages.AddRange(pages);
            d.UpdateVisible();
            _workspace?.DockableWorkspaceControl.Sync();
            return d;
        }

        public KryptonDockingWorkspace AddToWorkspace(string path, KryptonPage[] pages)
        {
            var ws = FindDockingWorkspace(path);
            ws.DockableWorkspaceControl.AddPages(pages);
            return ws;
        }

        public KryptonPage[] Pages =>
            (_workspace?.DockableWorkspaceControl.Cells().SelectMany(c => c.Pages) ?? Enumerable.Empty<KryptonPage>())
            .Concat(_dockspaces.SelectMany(d => d.Navigator.Pages)).ToArray();

        public KryptonPage PageForUniqueName(string uniqueName) => Pages.FirstOrDefault(p => p.UniqueName == uniqueName);
        public KryptonWorkspaceCell DockingCellForPage(string uniqueName) => PageForUniqueName(uniqueName)?.KryptonNavigator as KryptonWorkspaceCell;

        public void HideAllPages() => SetAllVisible(false);
        public void ShowAllPages() => SetAllVisible(true);

        public void ShowPage(string uniqueName)
        {
            var page = PageForUniqueName(uniqueName);
            if (page == null) return;
            page.Visible = true;
            _dockspaces.ForEach(d => d.UpdateVisible());
        }

        void SetAllVisible(bool visible)
        {
            foreach (var p in Pages) p.Visible = visible;
            _dockspaces.ForEach(d => d.UpdateVisible());
        }

        public void RemoveAllPages(bool disposePage)
        {
            foreach (var d in _dockspaces)
            {
                var pages = d.Navigator.Pages.ToList();
                d.Remove();
                if (disposePage) pages.ForEach(p => p.Dispose());
            }
            _dockspaces.Clear();
            _workspace?.RemoveAllPages(disposePage);
        }

        internal void CloseDockedPage(KryptonDockingDockspace d, KryptonPage page)
        {
            if (page == null) return;
            var e = new CloseRequestEventArgs(page.UniqueName, DockingCloseRequest.HidePage);
            PageCloseRequest?.Invoke(this, e);
            if (e.CloseRequest == DockingCloseRequest.HidePage) page.Visible = false;
            else if (e.CloseRequest != DockingCloseRequest.None) d.Navigator.Pages.Remove(page);
            if (e.CloseRequest == DockingCloseRequest.RemovePageAndDispose) page.Dispose();
            d.UpdateVisible();
        }

        // Layout XML: <KD><DGD>global data</DGD><WS N=..><SEQ ..><CELL ..><KP UN= V= ../></CELL></SEQ></WS><DS E= S= SEL=><KP/></DS></KD>
        public void SaveConfigToFile(string filename)
        {
            using (var w = XmlWriter.Create(filename, new XmlWriterSettings { Indent = true, Encoding = new UTF8Encoding(false) }))
            {
                w.WriteStartDocument();
                w.WriteStartElement("KD");
                w.WriteAttributeString("V", "1");
                w.WriteStartElement("DGD");
                GlobalSaving?.Invoke(this, new DockGlobalSavingEventArgs(w));
                w.WriteEndElement();
                if (_workspace != null)
                {
                    w.WriteStartElement("WS");
                    w.WriteAttributeString("N", _workspace.Name);
                    WriteSequence(w, _workspace.DockableWorkspaceControl.Root);
                    w.WriteEndElement();
                }
                foreach (var d in _dockspaces)
                {
                    w.WriteStartElement("DS");
                    w.WriteAttributeString("E", d.Edge.ToString());
                    w.WriteAttributeString("S", (d.Edge == DockingEdge.Top || d.Edge == DockingEdge.Bottom ? d.Panel.Height : d.Panel.Width).ToString());
                    WritePages(w, d.Navigator);
                    w.WriteEndElement();
                }
                w.WriteEndElement();
                w.WriteEndDocument();
            }
        }

        void WriteSequence(XmlWriter w, KryptonWorkspaceSequence seq)
        {
            w.WriteStartElement("SEQ");
            w.WriteAttributeString("O", seq.Orientation.ToString());
            w.WriteAttributeString("S", seq.StarSize);
            foreach (var child in seq.Children)
            {
                if (child is KryptonWorkspaceSequence s) WriteSequence(w, s);
                else if (child is KryptonWorkspaceCell c)
                {
                    w.WriteStartElement("CELL");
                    w.WriteAttributeString("UN", c.UniqueName);
                    w.WriteAttributeString("S", c.StarSize);
                    w.WriteAttributeString("M", c.NavigatorMode.ToString());
                    WritePages(w, c);
                    w.WriteEndElement();
                }
            }
            w.WriteEndElement();
        }

        void WritePages(XmlWriter w, KryptonNavigator nav)
        {
            w.WriteAttributeString("SEL", nav.SelectedPage?.UniqueName ?? "");
            foreach (var p in nav.Pages)
            {
                w.WriteStartElement("KP");
                w.WriteAttributeString("UN", p.UniqueName);
                w.WriteAttributeString("V", p.LastVisibleSet.ToString());
                PageSaving?.Invoke(this, new DockPageSavingEventArgs(w, p));
                w.WriteEndElement();
            }
        }

        public void LoadConfigFromFile(string filename)
        {
            using (var r = XmlReader.Create(filename, new XmlReaderSettings { IgnoreWhitespace = true, IgnoreComments = true }))
            {
                r.MoveToContent();
                if (r.Name != "KD") throw new ArgumentException("Element name 'KD' was expected but found '" + r.Name + "' instead.");
                var existing = new Dictionary<string, KryptonPage>();
                foreach (var p in Pages) existing[p.UniqueName] = p;
                foreach (var d in _dockspaces) d.Remove();
                _dockspaces.Clear();
                var ws = _workspace?.DockableWorkspaceControl;
                ws?.RemoveAllPages(false);
                if (r.IsEmptyElement) r.Read();
                else
                {
                    r.Read();
                    while (r.NodeType == XmlNodeType.Element)
                    {
                        if (r.Name == "DGD")
                            RunHandler(r, () => GlobalLoading?.Invoke(this, new DockGlobalLoadingEventArgs(r)));
                        else if (r.Name == "WS" && ws != null && !r.IsEmptyElement)
                        {
                            r.Read();
                            if (r.Name == "SEQ") ReadSequence(r, ws.Root, ws, existing);
                            while (r.NodeType == XmlNodeType.Element) r.Skip();
                            r.Read();
                        }
                        else if (r.Name == "DS" && _control != null)
                        {
                            var edge = (DockingEdge)Enum.Parse(typeof(DockingEdge), r.GetAttribute("E"));
                            var d = AddDockspace(_control.Name, edge, new KryptonPage[0]);
                            if (int.TryParse(r.GetAttribute("S"), out int size) && size > 0)
                                d.Panel.Size = new Size(size, size);
                            ReadPages(r, d.Navigator, existing);
                            d.UpdateVisible();
                        }
                        else r.Skip();
                    }
                }
                if (existing.Count > 0)
                {
                    var orphans = new KryptonPageCollection();
                    orphans.AddRange(existing.Values.ToArray());
                    OrphanedPages?.Invoke(this, new PagesEventArgs(orphans));
                    foreach (var p in orphans) if (p.KryptonNavigator == null) p.Dispose();
                }
                ws?.Sync();
            }
        }

        // Runs a handler with the reader on an element, then moves past that element whatever the handler read.
        static void RunHandler(XmlReader r, Action handler)
        {
            int depth = r.Depth;
            string name = r.Name;
            handler();
            if (r.NodeType == XmlNodeType.Attribute) r.MoveToElement();
            if (r.NodeType == XmlNodeType.Element && r.Depth == depth && r.Name == name) { r.Skip(); return; }
            while (!r.EOF && r.Depth > depth) r.Read();
            if (r.NodeType == XmlNodeType.EndElement && r.Depth == depth) r.Read();
        }

        void ReadSequence(XmlReader r, KryptonWorkspaceSequence seq, KryptonDockableWorkspace ws, Dictionary<string, KryptonPage> existing)
        {
            if (Enum.TryParse(r.GetAttribute("O"), out Orientation o)) seq.Orientation = o;
            if (!string.IsNullOrEmpty(r.GetAttribute("S"))) seq.StarSize = r.GetAttribute("S");
            if (r.IsEmptyElement) { r.Read(); return; }
            r.Read();
            while (r.NodeType == XmlNodeType.Element)
            {
                if (r.Name == "SEQ")
                {
                    var child = new KryptonWorkspaceSequence();
                    seq.Children.Add(child);
                    ReadSequence(r, child, ws, existing);
                }
                else if (r.Name == "CELL")
                {
                    var cell = new KryptonWorkspaceCell { UniqueName = r.GetAttribute("UN") };
                    if (!string.IsNullOrEmpty(r.GetAttribute("S"))) cell.StarSize = r.GetAttribute("S");
                    seq.Children.Add(cell);
                    ws.AddCell(cell);
                    if (Enum.TryParse(r.GetAttribute("M"), out NavigatorMode mode)) cell.NavigatorMode = mode;
                    ReadPages(r, cell, existing);
                }
                else r.Skip();
            }
            r.Read();
        }

        void ReadPages(XmlReader r, KryptonNavigator nav, Dictionary<string, KryptonPage> existing)
        {
            string selected = r.GetAttribute("SEL");
            KryptonPage toSelect = null;
            if (r.IsEmptyElement) { r.Read(); return; }
            r.Read();
            while (r.NodeType == XmlNodeType.Element)
            {
                if (r.Name != "KP") { r.Skip(); continue; }
                string name = r.GetAttribute("UN");
                bool visible = r.GetAttribute("V") != "False";
                if (existing.TryGetValue(name, out KryptonPage page)) existing.Remove(name);
                else
                {
                    var e = new RecreateLoadingPageEventArgs(name);
                    RecreateLoadingPage?.Invoke(this, e);
                    page = e.Cancel ? null : e.Page;
                }
                if (page == null) { r.Skip(); continue; }
                var p = page;
                RunHandler(r, () => PageLoading?.Invoke(this, new DockPageLoadingEventArgs(r, p)));
                nav.Pages.Add(page);
                page.Visible = visible;
                if (name == selected) toSelect = page;
            }
            r.Read();
            if (toSelect != null && toSelect.LastVisibleSet) nav.SelectedPage = toSelect;
        }
    }

    public partial class WorkspaceContextMenus
    {
        public string TextClose { get; set; }
        public string TextCloseAllButThis { get; set; }
        public string TextMoveNext { get; set; }
        public string TextMovePrevious { get; set; }
        public string TextSplitVertical { get; set; }
        public string TextSplitHorizontal { get; set; }
        public string TextRebalance { get; set; }
        public string TextMaximize { get; set; }
        public string TextRestore { get; set; }
    }

    // The cells of Root (sequences of cells, side by side or stacked by their star sizes).
    public partial class KryptonDockableWorkspace : Control, ISupportInitialize
    {
        readonly List<KryptonWorkspaceCell> _known = new List<KryptonWorkspaceCell>();
        KryptonWorkspaceCell _active;
        bool _initializing;

        public KryptonDockableWorkspace()
        {
            Dock = DockStyle.Fill;
            Root.WorkspaceControl = this;
        }

        public KryptonWorkspaceSequence Root { get; } = new KryptonWorkspaceSequence();
        /// <summary>
        /// In this stub PromoteLeafs is only stored: Compact never replaces a sequence that holds a
        /// single child with that child, as the real workspace does under that flag.
        /// RemoveEmptySequences is checked only inside Compact, which Sync runs only when
        /// RemoveEmptyCells is also set.
        /// </summary>
        public CompactFlags CompactFlags { get; set; } = CompactFlags.RemoveEmptyCells | CompactFlags.RemoveEmptySequences | CompactFlags.PromoteLeafs;
        public bool AutoHiddenHost { get; set; }
        /// <summary>
        /// Only stored in this stub: no maximize button is ever added to a cell, unlike the real
        /// workspace.
        /// </summary>
        public bool ShowMaximizeButton { get; set; } = true;
        public ToolTipValues ToolTipValues { get; } = new ToolTipValues();
        public WorkspaceContextMenus ContextMenus { get; } = new WorkspaceContextMenus();
        public event EventHandler<WorkspaceCellEventArgs> WorkspaceCellAdding;
        public event EventHandler<WorkspaceCellEventArgs> WorkspaceCellRemoved;
        public event EventHandler<UniqueNameEventArgs> PageCloseClicked;

        public KryptonWorkspaceCell ActiveCell
        {
            get { var cells = Cells(); return _active != null && cells.Contains(_active) ? _active : cells.FirstOrDefault(); }
            set => _active = value;
        }

        public KryptonPage ActivePage => ActiveCell?.SelectedPage;
        public KryptonWorkspaceCell FirstCell() => Cells().FirstOrDefault();
        public KryptonWorkspaceCell NextCell(KryptonWorkspaceCell cell)
        {
            var cells = Cells();
            int i = cells.IndexOf(cell);
            return i >= 0 && i + 1 < cells.Count ? cells[i + 1] : null;
        }

        internal List<KryptonWorkspaceCell> Cells()
        {
            var list = new List<KryptonWorkspaceCell>();
            void Walk(KryptonWorkspaceSequence s)
            {
                foreach (var c in s.Children)
                    if (c is KryptonWorkspaceCell cell) list.Add(cell);
                    else if (c is KryptonWorkspaceSequence child) Walk(child);
            }
            Walk(Root);
            return list;
        }

        // One page per cell, in rows of about the square root of the page count.
        public void ApplyGridPages()
        {
            var pages = Cells().SelectMany(c => c.Pages).ToList();
            if (pages.Count == 0) return;
            RemoveAllPages(false);
            int cols = (int)Math.Ceiling(Math.Sqrt(pages.Count));
            Root.Orientation = Orientation.Vertical;
            for (int i = 0; i < pages.Count; i += cols)
            {
                var row = new KryptonWorkspaceSequence(Orientation.Horizontal);
                Root.Children.Add(row);
                foreach (var p in pages.Skip(i).Take(cols))
                {
                    var cell = new KryptonWorkspaceCell();
                    row.Children.Add(cell);
                    AddCell(cell);
                    bool visible = p.LastVisibleSet;
                    cell.Pages.Add(p);
                    p.Visible = visible;
                }
            }
            Sync();
        }

        internal void AddPages(KryptonPage[] pages)
        {
            var cell = ActiveCell;
            if (cell == null)
            {
                cell = new KryptonWorkspaceCell();
                Root.Children.Add(cell);
                AddCell(cell);
            }
            cell.Pages.AddRange(pages);
            Sync();
        }

        internal void RemoveAllPages(bool disposePage)
        {
            foreach (var cell in Cells())
            {
                var pages = cell.Pages.ToList();
                cell.Pages.Clear();
                if (disposePage) pages.ForEach(p => p.Dispose());
            }
            Root.Children.Clear();
            Sync();
        }

        // Shows a cell added to Root, raising WorkspaceCellAdding first.
        internal void AddCell(KryptonWorkspaceCell cell)
        {
            if (_known.Contains(cell)) return;
            WorkspaceCellAdding?.Invoke(this, new WorkspaceCellEventArgs(cell));
            _known.Add(cell);
            if (!cell.Button.ButtonSpecs.Any(b => b.Type == PaletteButtonSpecStyle.Close))
            {
                var close = new ButtonSpecNavigator { Type = PaletteButtonSpecStyle.Close };
                close.Click += (s, e) => ClosePage(cell);
                cell.Button.ButtonSpecs.Add(close);
            }
            cell.Enter += (s, e) => _active = cell;
            cell.TabClicked += (s, e) => _active = cell;
            Controls.Add(cell);
        }

        void ClosePage(KryptonWorkspaceCell cell)
        {
            var page = cell.SelectedPage;
            if (page == null || cell.Button.CloseButtonAction == CloseButtonAction.None) return;
            PageCloseClicked?.Invoke(this, new UniqueNameEventArgs(page.UniqueName));
            if (cell.Button.CloseButtonAction == CloseButtonAction.HidePage) page.Visible = false;
            else cell.Pages.Remove(page);
            if (cell.Button.CloseButtonAction == CloseButtonAction.RemovePageAndDispose) page.Dispose();
            Sync();
        }

        // Drops empty cells and sequences (CompactFlags), shows cells added to Root, then lays them out.
        internal void Sync()
        {
            if (_initializing) return;
            if ((CompactFlags & CompactFlags.RemoveEmptyCells) != 0) Compact(Root);
            var cells = Cells();
            foreach (var gone in _known.Where(c => !cells.Contains(c)).ToList())
            {
                _known.Remove(gone);
                Controls.Remove(gone);
                WorkspaceCellRemoved?.Invoke(this, new WorkspaceCellEventArgs(gone));
            }
            foreach (var cell in cells) AddCell(cell);
            PerformLayout();
        }

        void Compact(KryptonWorkspaceSequence seq)
        {
            foreach (var c in seq.Children.ToList())
            {
                if (c is KryptonWorkspaceCell cell && cell.Pages.Count == 0) seq.Children.Remove(c);
                else if (c is KryptonWorkspaceSequence s)
                {
                    Compact(s);
                    if (s.Children.Count == 0 && (CompactFlags & CompactFlags.RemoveEmptySequences) != 0) seq.Children.Remove(c);
                }
            }
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            Place(Root, ClientRectangle);
        }

        /// <summary>
        /// Every value counts here as a proportional weight, with or without a trailing star, so
        /// "200" and "200*" size alike. The real workspace treats a number without a star as a
        /// fixed size in pixels.
        /// </summary>
        static float Weight(string starSize, bool horizontal)
        {
            var parts = (starSize ?? "").Split(',');
            var part = (horizontal ? parts[0] : parts[parts.Length - 1]).Trim().TrimEnd('*');
            return float.TryParse(part, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out float f) && f > 0 ? f : 50;
        }

        /// <summary>
        /// The stub only sets each cell's bounds and places no separators between cells, so the
        /// user cannot drag to resize them. The real workspace puts draggable separators between
        /// its cells and sequences.
        /// </summary>
        void Place(KryptonWorkspaceSequence seq, Rectangle area)
        {
            bool horizontal = seq.Orientation == Orientation.Horizontal;
            var children = seq.Children.ToList();
            float total = children.Sum(c => Weight((c as KryptonWorkspaceCell)?.StarSize ?? ((KryptonWorkspaceSequence)c).StarSize, horizontal));
            float offset = 0;
            foreach (var c in children)
            {
                float w = Weight((c as KryptonWorkspaceCell)?.StarSize ?? ((KryptonWorkspaceSequence)c).StarSize, horizontal) / total;
                var rect = horizontal
                    ? new Rectangle(area.X + (int)(offset * area.Width), area.Y, (int)(w * area.Width), area.Height)
                    : new Rectangle(area.X, area.Y + (int)(offset * area.Height), area.Width, (int)(w * area.Height));
                offset += w;
                if (c is KryptonWorkspaceCell cell) cell.Bounds = rect;
                else Place((KryptonWorkspaceSequence)c, rect);
            }
        }

        void ISupportInitialize.BeginInit() => _initializing = true;
        void ISupportInitialize.EndInit() { _initializing = false; Sync(); }
    }
}
