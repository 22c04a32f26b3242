// Stand-in for Microsoft.AppCenter (not served): Start, Analytics and Crashes accept their calls and send nothing.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Microsoft.AppCenter
{
    public partial class AppCenter
    {
        public static void Start(string appSecret, params Type[] services) { }
        public static void SetCountryCode(string countryCode) { }
    }
}

namespace Microsoft.AppCenter.Analytics
{
    public partial class Analytics
    {
        public static void TrackEvent(string name, IDictionary<string, string> properties = null) { }
        /// <summary>
        /// The SDK stores the enabled state, but this stub keeps no flag.
        /// </summary>
        public static Task SetEnabledAsync(bool enabled) => Task.CompletedTask;
    }
}

namespace Microsoft.AppCenter.Crashes
{
    public partial class Crashes
    {
        public static void TrackError(Exception exception, IDictionary<string, string> properties = null) { }
        public static Task SetEnabledAsync(bool enabled) => Task.CompletedTask;
    }
}
