// Stand-in for Microsoft.WindowsAPICodePack (not served): the Windows taskbar does not exist here, so IsPlatformSupported is false and the calls do nothing.
using System.Drawing;

namespace Microsoft.WindowsAPICodePack.Taskbar
{
    public enum TaskbarProgressBarState { NoProgress, Indeterminate, Normal, Error, Paused }

    public partial class TaskbarManager
    {
        public static bool IsPlatformSupported => false;
        public static TaskbarManager Instance { get; } = new TaskbarManager();
        public void SetProgressState(TaskbarProgressBarState state) { }
        public void SetProgressValue(int currentValue, int maximumValue) { }
        public void SetOverlayIcon(Icon icon, string accessibilityText) { }
    }
}
