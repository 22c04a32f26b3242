// Stand-in for ComponentFactory.Krypton.Toolkit (not served): a value set by code ticks the picker's check box, as the Windows picker does
// once shown; here also before, so that a date set on a page not yet shown is kept.
using System;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonDateTimePicker
    {
        public new DateTime Value
        {
            get => base.Value;
            set { base.Value = value; Checked = true; }
        }
    }
}
