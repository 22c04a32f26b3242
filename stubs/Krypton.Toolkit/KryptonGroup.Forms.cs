// Stand-in for ComponentFactory.Krypton.Toolkit (not served): groups and navigators lay out their inner panel once created, since a size the designer set while layout was suspended is otherwise never applied to it under Mono.
namespace ComponentFactory.Krypton.Toolkit
{
    public partial class KryptonGroup
    {
        protected override void OnCreateControl() { base.OnCreateControl(); PerformLayout(); }
    }

    public partial class KryptonGroupBox
    {
        protected override void OnCreateControl() { base.OnCreateControl(); PerformLayout(); }
    }

    public partial class KryptonHeaderGroup
    {
        protected override void OnCreateControl() { base.OnCreateControl(); PerformLayout(); }
    }
}

namespace ComponentFactory.Krypton.Navigator
{
    public partial class KryptonNavigator
    {
        protected override void OnCreateControl() { base.OnCreateControl(); PerformLayout(); }
    }
}
