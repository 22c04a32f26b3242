// Stand-in for ComponentFactory.Krypton.Toolkit (not served): KryptonDataGridView.HighlightSearch (added by the JDHSoftware stand-in's helper).
using System.Collections.Generic;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonDataGridView
    {
        /// <summary>The text that the grid's drawn cells of the given columns highlight ("" for none).</summary>
        public void HighlightSearch(string text, List<int> columns = null)
        {
            SearchText = text ?? "";
            SearchColumns = columns ?? new List<int>();
            Invalidate();
        }

        public string SearchText { get; private set; } = "";
        public List<int> SearchColumns { get; private set; } = new List<int>();
    }
}
