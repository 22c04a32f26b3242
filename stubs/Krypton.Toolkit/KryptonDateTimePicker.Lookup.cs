// Stand-in for ComponentFactory.Krypton.Toolkit (not served): a value set by code on a shown picker ticks its check box, as the Windows picker does.
using System;

namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonDateTimePicker
    {
        public new DateTime Value
        {
            get => base.Value;
            set { base.Value = value; if (IsHandleCreated) Checked = true; }
        }
    }
}
