// Stand-in for ComponentFactory.Krypton.Workspace (not served): the members of a sequence that the dockable workspace's designer code sets.
using System.Windows.Forms;

namespace ComponentFactory.Krypton.Workspace
{
    public partial class KryptonWorkspaceSequence
    {
        public string UniqueName { get; set; }
        public Control WorkspaceControl { get; set; }
    }
}
