// Stand-in for MRG.Controls.UI LoadingCircle (not served): takes the transparent back colour the designer gives it.
using System.Windows.Forms;

namespace MRG.Controls.UI
{
    public partial class LoadingCircle
    {
        public LoadingCircle() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
    }
}
