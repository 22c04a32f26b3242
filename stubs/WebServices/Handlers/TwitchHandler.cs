// Stand-in for the Twitch OAuth token endpoint (/twitch/oauth2/token, client credentials) that gives IGDB's app tokens.
using System;
using System.Collections.Concurrent;
using System.Linq;

namespace WebServices
{
    class TwitchHandler : Handler
    {
        public override string Prefix => "twitch";

        /// <summary>Issued tokens and when they expire (UTC).</summary>
        internal static readonly ConcurrentDictionary<string, DateTime> Tokens = new ConcurrentDictionary<string, DateTime>();

        public override void Handle(Req r)
        {
            if (r.Path.TrimEnd('/') != "oauth2/token" || r.Method != "POST") { r.Json(new { status = 404, message = "Not Found" }, 404); return; }
            var form = r.Form();
            string Param(string n) => r.Query[n] ?? (form.TryGetValue(n, out var v) ? v : null);

            var keys = Data("keys.json")["twitch"];
            string secret = (string)keys["clients"][Param("client_id") ?? ""];
            if (Param("grant_type") != "client_credentials") r.Json(new { status = 400, message = "unsupported grant type" }, 400);
            else if (secret == null) r.Json(new { status = 400, message = "invalid client" }, 400);
            else if (secret != Param("client_secret")) r.Json(new { status = 403, message = "invalid client secret" }, 403);
            else
            {
                int expires = (int)keys["expires_in"];
                string token = Guid.NewGuid().ToString("N").Substring(0, 30);
                // Tokens live only in memory, so restarting voids them; Twitch tokens last until
                // expiry.
                Tokens[token] = DateTime.UtcNow.AddSeconds(expires);
                r.Json(new { access_token = token, expires_in = expires, token_type = "bearer" });
            }
        }

        internal static bool Valid(string clientId, string authorization)
        {
            if (clientId == null || Data("keys.json")["twitch"]["clients"][clientId] == null) return false;
            if (authorization == null || !authorization.StartsWith("Bearer ")) return false;
            // Any live token passes with any listed client; Twitch rejects one sent with another
            // client's ID.
            return Tokens.TryGetValue(authorization.Substring(7), out var until) && until > DateTime.UtcNow;
        }
    }
}
