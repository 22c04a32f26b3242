/*
 * Pairs a provider token with its expiry. A null token becomes empty, and IsUsable requires a
 * token with more than a minute left, so a key made with the parameterless constructor is never
 * usable.
 */
using System;

namespace CollectionXT.Parsers.Providers
{
    /// <summary>A provider's access key and when it stops being valid.</summary>
    public class ApiKey
    {
        public ApiKey() : this("", DateTime.MinValue) { }

        public ApiKey(string token, DateTime expires)
        {
            Token = token ?? "";
            ExpiresDateTime = expires;
        }

        public string Token { get; set; }
        public DateTime ExpiresDateTime { get; set; }

        internal bool IsUsable => !string.IsNullOrEmpty(Token) && ExpiresDateTime > DateTime.Now.AddMinutes(1);
    }
}
