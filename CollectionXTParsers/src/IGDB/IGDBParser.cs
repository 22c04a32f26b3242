/*
 * Searches IGDB and reads one game's details, posting Apicalypse queries with a Twitch app token.
 * QueryAsync gets a new token when the caller's key is missing or close to expiry. After a 401 it
 * retries once with a fresh token, and it returns the key it used so both public methods can hand
 * it back for the caller to keep. Search results are flattened to one entry per platform. GetAsync
 * picks one platform and takes that platform's earliest release date and the picture addresses.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using CollectionXT.Parsers.Common;
using CollectionXT.Parsers.IGDB.Models;
using CollectionXT.Parsers.Providers;
using Newtonsoft.Json.Linq;
using static CollectionXT.Parsers.Common.WebHelper;

namespace CollectionXT.Parsers.IGDB
{
    /// <summary>IGDB API v4 behind a Twitch app token, which is renewed here when it has expired.</summary>
    internal static class IGDBParser
    {
        private static async Task<ApiKey> NewTokenAsync(string version)
        {
            // The client secret goes in the query string; no cacheFile is passed, so token answers
            // are never cached.
            string url = Url("IGDBTokenUrl") + "?client_id=" + Q(ProviderKeys.TwitchClientId) +
                         "&client_secret=" + Q(ProviderKeys.TwitchClientSecret) + "&grant_type=client_credentials";
            // The empty body makes this a POST.
            var o = JObject.Parse(await SendAsync(url, version, ""));
            // expires_in counts seconds from now, so 5000 gives a key valid until about 83 minutes
            // later by local time.
            return new ApiKey((string)o["access_token"], DateTime.Now.AddSeconds((double)o["expires_in"]));
        }

        /// <summary>Posts an Apicalypse query to an endpoint; returns the answer and the key that worked.</summary>
        private static async Task<Tuple<JArray, ApiKey>> QueryAsync(string endpoint, string body, ApiKey key, string version, string cacheFile)
        {
            // IsUsable is false with no token or with under a minute left, so the key is renewed
            // before it can lapse during the call.
            if (key == null || !key.IsUsable) key = await NewTokenAsync(version);
            for (int attempt = 0; ; attempt++)
            {
                // The headers are rebuilt on each attempt so the retry carries the new token;
                // cache keys leave headers out, so a cached answer serves any token.
                var headers = new Dictionary<string, string> { ["Client-ID"] = ProviderKeys.TwitchClientId, ["Authorization"] = "Bearer " + key.Token };
                try
                {
                    return Tuple.Create(JArray.Parse(await SendAsync(Url("IGDBApiUrl", endpoint), version, body, headers, cacheFile)), key);
                }
                catch (WebServiceException e) when (e.Status == 401 && attempt == 0)
                {
                    // Only the first 401 renews the token and loops again; a second 401, or any
                    // other error, goes to the caller.
                    key = await NewTokenAsync(version);
                }
            }
        }

        /// <summary>
        /// Backslashes are escaped before quotes, or the backslash added for a quote would be
        /// doubled: the title a"b becomes "a\"b".
        /// </summary>
        private static string Quote(string s) => "\"" + (s ?? "").Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";

        internal static async Task<Tuple<IEnumerable<CollectionXTSearchGame>, ApiKey>> SearchAsync(string title, string platform, ApiKey key, string version, string cacheFile)
        {
            // limit 25 caps games, not entries: each game gives one entry per platform, so more
            // than 25 entries can come back before the platform filter.
            var r = await QueryAsync("games", "search " + Quote(title) + "; fields name,url,first_release_date,platforms.name; limit 25;", key, version, cacheFile);
            var list = r.Item1.SelectMany(g => (g["platforms"] as JArray ?? new JArray()).Select(p => new CollectionXTSearchGame
            {
                Id = (string)g["id"],
                Name = (string)g["name"],
                Platform = (string)p["name"],
                PlatformID = (string)p["id"],
                ReleaseDate = g["first_release_date"] == null ? DateTime.MinValue : ReleaseDate.UnixTimeStampToDateTime((double)g["first_release_date"]),
                ProviderGameUrl = (string)g["url"],
                Version = version,
            })).Where(g => PlatformMatches(g.Platform, platform)).ToList();
            return Tuple.Create<IEnumerable<CollectionXTSearchGame>, ApiKey>(list, r.Item2);
        }

        /// <summary>The game <paramref name="id"/>; <paramref name="platform"/> (id or name) picks the platform and its release date.</summary>
        internal static async Task<Tuple<CollectionXTSearchGame, ApiKey>> GetAsync(string id, string platform, ApiKey key, string version, string cacheFile)
        {
            // A non-numeric id throws FormatException, so only a number reaches the where clause.
            long gameId = long.Parse(id, CultureInfo.InvariantCulture);
            var r = await QueryAsync("games", "fields name,url,summary,first_release_date,platforms.name,genres.name,cover.url,artworks.url," +
                "involved_companies.company.name,involved_companies.developer,involved_companies.publisher," +
                "release_dates.date,release_dates.platform,release_dates.category,release_dates.region; where id = " + gameId + ";", key, version, cacheFile);
            var g = r.Item1.FirstOrDefault() as JObject;
            // An unknown id still returns the key, so a renewed token is not lost.
            if (g == null) return Tuple.Create<CollectionXTSearchGame, ApiKey>(null, r.Item2);

            var platforms = g["platforms"] as JArray ?? new JArray();
            // The platform is chosen by id or by name, and otherwise the first platform is used; p
            // is null when the game lists none.
            var p = platforms.FirstOrDefault(x => (string)x["id"] == platform || PlatformMatches((string)x["name"], platform)) ?? platforms.FirstOrDefault();
            var dates = g["release_dates"]?.ToObject<List<ReleaseDate>>() ?? new List<ReleaseDate>();
            // Takes the earliest dated release on the chosen platform and skips undated ones (0):
            // releases there in 2020 and 2019 give the 2019 timestamp.
            var date = dates.Where(d => p != null && d.Platform == (long)p["id"] && d.Date > 0).OrderBy(d => d.Date).FirstOrDefault();
            // Without such a release the game's first_release_date is used, and with neither the
            // date stays MinValue.
            double? stamp = date != null ? date.Date : (double?)g["first_release_date"];
            var companies = g["involved_companies"] as JArray ?? new JArray();
            // The API address's scheme, such as "https:", is put before the image addresses that
            // start with "//".
            string scheme = new Uri(Url("IGDBApiUrl")).Scheme + ":";

            // A company flagged as both developer and publisher appears in both lists.
            var game = new CollectionXTSearchGame
            {
                Id = (string)g["id"],
                Name = (string)g["name"],
                Platform = (string)p?["name"],
                PlatformID = (string)p?["id"],
                ReleaseDate = stamp.HasValue ? ReleaseDate.UnixTimeStampToDateTime(stamp.Value) : DateTime.MinValue,
                Description = (string)g["summary"],
                Developer = string.Join(",", companies.Where(c => (bool?)c["developer"] == true).Select(c => (string)c.SelectToken("company.name"))),
                Publisher = string.Join(",", companies.Where(c => (bool?)c["publisher"] == true).Select(c => (string)c.SelectToken("company.name"))),
                Genre = string.Join(",", (g["genres"] ?? new JArray()).Select(x => (string)x["name"])),
                CoverPictureURI = Image((string)g.SelectToken("cover.url"), "t_cover_big", scheme),
                ArtworksURI = (g["artworks"] ?? new JArray()).Select(a => Image((string)a["url"], "t_1080p", scheme)).Where(u => u != null).ToList(),
                ProviderGameUrl = (string)g["url"],
                Version = version,
            };
            return Tuple.Create(game, r.Item2);
        }

        /// <summary>IGDB gives "//host/.../t_thumb/x.jpg": the size is chosen and the API's scheme added.</summary>
        private static string Image(string url, string size, string scheme)
        {
            if (string.IsNullOrEmpty(url)) return null;
            url = url.Replace("/t_thumb/", "/" + size + "/");
            return url.StartsWith("//") ? scheme + url : url;
        }
    }
}
