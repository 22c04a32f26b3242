/*
 * Searches TheGamesDB and reads one game's details, and Api adds the program's own API key to
 * every address. Each game entry there belongs to one platform, whose name comes from the platform
 * block included in the same answer. GetAsync makes several requests: first the game, then the
 * full Developers, Publishers or Genres list for each non-empty id list to turn ids into names,
 * then the boxart and fanart images. Each of these goes through the cache when a path is given.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using CollectionXT.Parsers.Common;
using CollectionXT.Parsers.Providers;
using Newtonsoft.Json.Linq;
using static CollectionXT.Parsers.Common.WebHelper;

namespace CollectionXT.Parsers.TheGamesDB
{
    /// <summary>TheGamesDB API v1: one game entry per platform.</summary>
    internal static class TheGamesDBParser
    {
        private const string Setting = "TheGamesDBApiUrl";

        private static string Api(string route, string query) =>
            Url(Setting, route + "?apikey=" + Q(ProviderKeys.TheGamesDBApiKey) + query);

        internal static async Task<IEnumerable<CollectionXTSearchGame>> SearchAsync(string title, string platform, string version, string cacheFile)
        {
            // include=platform adds the platform names to the answer, keyed by platform id.
            var o = JObject.Parse(await SendAsync(Api("v1/Games/ByGameName", "&name=" + Q(title) + "&include=platform"), version, cacheFile: cacheFile));
            var platforms = o.SelectToken("include.platform.data") as JObject;
            // Each entry's platform id looks up its name. An id missing from the include block
            // leaves Platform null, and PlatformMatches then fails whenever a platform is asked
            // for.
            return (o.SelectToken("data.games") ?? new JArray())
                .Select(g => new CollectionXTSearchGame
                {
                    Id = (string)g["id"],
                    Name = (string)g["game_title"],
                    PlatformID = (string)g["platform"],
                    Platform = (string)platforms?[(string)g["platform"]]?["name"],
                    ReleaseDate = ParseDate((string)g["release_date"]),
                    Version = version,
                })
                .Where(g => PlatformMatches(g.Platform, platform))
                .ToList();
        }

        internal static async Task<CollectionXTSearchGame> GetAsync(string id, string version, string cacheFile)
        {
            var o = JObject.Parse(await SendAsync(Api("v1/Games/ByGameID", "&id=" + Q(id) + "&fields=overview,publishers,genres&include=platform"), version, cacheFile: cacheFile));
            // An id with no game gives null.
            var g = o.SelectToken("data.games")?.FirstOrDefault();
            if (g == null) return null;
            var game = new CollectionXTSearchGame
            {
                Id = (string)g["id"],
                Name = (string)g["game_title"],
                PlatformID = (string)g["platform"],
                Platform = (string)o.SelectToken("include.platform.data." + (string)g["platform"] + ".name"),
                ReleaseDate = ParseDate((string)g["release_date"]),
                Description = (string)g["overview"],
                Developer = await NamesAsync("Developers", "developers", g["developers"], version, cacheFile),
                Publisher = await NamesAsync("Publishers", "publishers", g["publishers"], version, cacheFile),
                Genre = await NamesAsync("Genres", "genres", g["genres"], version, cacheFile),
                Version = version,
            };

            // %5B and %5D encode the brackets of filter[type].
            var img = JObject.Parse(await SendAsync(Api("v1/Games/Images", "&games_id=" + Q(id) + "&filter%5Btype%5D=boxart,fanart"), version, cacheFile: cacheFile));
            string baseUrl = (string)img.SelectToken("data.base_url.original");
            // Images are grouped under the game's id.
            var images = img.SelectToken("data.images." + game.Id) ?? new JArray();
            var front = images.FirstOrDefault(i => (string)i["type"] == "boxart" && (string)i["side"] == "front");
            // The cover is the first front boxart, and without one CoverPictureURI stays null;
            // every fanart becomes an artwork address.
            if (front != null) game.CoverPictureURI = baseUrl + (string)front["filename"];
            game.ArtworksURI = images.Where(i => (string)i["type"] == "fanart").Select(i => baseUrl + (string)i["filename"]).ToList();
            return game;
        }

        /// <summary>Names of the given ids from one of the lists (Developers, Publishers, Genres), comma separated.</summary>
        private static async Task<string> NamesAsync(string route, string key, JToken ids, string version, string cacheFile)
        {
            // No ids means no request and an empty string.
            if (ids == null || !ids.Any()) return "";
            var list = JObject.Parse(await SendAsync(Api("v1/" + route, ""), version, cacheFile: cacheFile)).SelectToken("data." + key);
            // Ids missing from the list are dropped: ids 1 and 2, where only 1 has a name, give
            // that one name.
            return string.Join(",", ids.Select(i => (string)list?[(string)i]?["name"]).Where(n => n != null));
        }

        /// <summary>
        /// A missing or unparseable date gives DateTime.MinValue.
        /// </summary>
        private static DateTime ParseDate(string s) =>
            DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d : DateTime.MinValue;
    }
}
