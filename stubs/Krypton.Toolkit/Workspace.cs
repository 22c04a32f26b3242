// Stand-in for ComponentFactory.Krypton.Workspace (not served): workspace cells (navigators) and sequences.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows.Forms;
using ComponentFactory.Krypton.Navigator;

namespace ComponentFactory.Krypton.Workspace
{
    [Flags]
    public enum CompactFlags { None = 0, RemoveEmptyCells = 1, RemoveEmptySequences = 2, PromoteLeafs = 4, AtLeastOneVisibleCell = 8, All = 15 }

    public partial class KryptonWorkspaceCell : KryptonNavigator
    {
        public KryptonWorkspaceCell() { }
        public KryptonWorkspaceCell(string starSize) { StarSize = starSize; }
        public string UniqueName { get; set; } = Guid.NewGuid().ToString();
        public string StarSize { get; set; } = "50*,50*";
        public KryptonWorkspaceSequence WorkspaceParent { get; internal set; }
    }

    public partial class KryptonWorkspaceSequence : Component
    {
        public KryptonWorkspaceSequence() { Children = new KryptonWorkspaceCollection(this); }
        public KryptonWorkspaceSequence(Orientation orientation) : this() { Orientation = orientation; }
        public Orientation Orientation { get; set; } = Orientation.Horizontal;
        public string StarSize { get; set; } = "50*,50*";
        public KryptonWorkspaceCollection Children { get; }
        public KryptonWorkspaceSequence WorkspaceParent { get; internal set; }
    }

    // The children of a sequence: cells and sequences.
    public partial class KryptonWorkspaceCollection : Collection<Component>
    {
        readonly KryptonWorkspaceSequence _owner;
        internal KryptonWorkspaceCollection(KryptonWorkspaceSequence owner) { _owner = owner; }
        public void AddRange(Component[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, Component item)
        {
            if (item is KryptonWorkspaceCell c) c.WorkspaceParent = _owner;
            else if (item is KryptonWorkspaceSequence s) s.WorkspaceParent = _owner;
            base.InsertItem(index, item);
        }
    }

    public partial class WorkspaceCellEventArgs : EventArgs
    {
        public WorkspaceCellEventArgs(KryptonWorkspaceCell cell) { Cell = cell; }
        public KryptonWorkspaceCell Cell { get; }
    }
}
