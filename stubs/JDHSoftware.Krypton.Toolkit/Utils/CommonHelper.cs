// Stand-in for JDHSoftware.Krypton.Toolkit (not served): Utils.EnumCheckUpdates and AttachParameters.
using System;
using System.Collections.Specialized;

namespace JDHSoftware.Krypton.Toolkit.Utils
{
    /// <summary>Update channel. The settings store BETA; the update checks test CHECK_BETAS and
    /// RequestSent, which name the same channel.</summary>
    public enum EnumCheckUpdates
    {
        STABLE = 0,
        BETA = 1,
        CHECK_BETAS = BETA,
        RequestSent = BETA,
        BetaDeveloper = 2
    }

    /// <summary>A VB module: its members are reached as Utils.X.</summary>
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static partial class UriHelper
    {
        /// <summary>Returns the URI with the parameters added to its query string, URL-encoded.</summary>
        public static Uri AttachParameters(Uri uri, NameValueCollection parameters)
        {
            var b = new UriBuilder(uri);
            string query = b.Query.TrimStart('?');
            foreach (string key in parameters.AllKeys)
            {
                foreach (string value in parameters.GetValues(key) ?? new string[0])
                {
                    if (query.Length > 0) query += "&";
                    query += Uri.EscapeDataString(key) + "=" + Uri.EscapeDataString(value ?? "");
                }
            }
            b.Query = query;
            return b.Uri;
        }
    }
}
