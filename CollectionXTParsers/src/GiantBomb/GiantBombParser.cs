/*
 * Queries the GiantBomb API with the user's key and turns its JSON into CollectionXTSearchGame
 * values. CallAsync adds the key and JSON format to every request and turns a refused key (401)
 * into MissingApiKeyException. SearchAsync flattens each hit into one entry per platform, and
 * GetAsync fetches one game's details and picture addresses for the platform asked for. Answers go
 * through WebHelper's cache when a cache path is given.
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

namespace CollectionXT.Parsers.GiantBomb
{
    /// <summary>GiantBomb API with the user's key; ids are the games' guids.</summary>
    internal static class GiantBombParser
    {
        private const string Setting = "GiantBombApiUrl";

        private static async Task<JObject> CallAsync(string route, string query, ApiKey key, string version, string cacheFile)
        {
            // No request is made without a key, so the caller learns it must ask the user for one.
            if (string.IsNullOrEmpty(key?.Token)) throw new MissingApiKeyException(GameProviders.GiantBomb);
            try
            {
                return JObject.Parse(await SendAsync(Url(Setting, route + "?api_key=" + Q(key.Token) + "&format=json" + query), version, cacheFile: cacheFile));
            }
            catch (WebServiceException e) when (e.Status == 401)
            {
                // A rejected key is reported like a missing one, keeping the service's message.
                throw new MissingApiKeyException(GameProviders.GiantBomb, e.Message);
            }
        }

        internal static async Task<IEnumerable<CollectionXTSearchGame>> SearchAsync(string title, string platform, ApiKey key, string version, string cacheFile)
        {
            // field_list limits the answer to the fields the search entries need.
            var o = await CallAsync("search/", "&resources=game&query=" + Q(title) + "&field_list=guid,name,platforms,original_release_date", key, version, cacheFile);
            // A game with three platforms yields three entries sharing one Id, and a game with no
            // platforms yields none; the platform filter runs after this flattening.
            return (o["results"] ?? new JArray())
                .SelectMany(g => (g["platforms"] as JArray ?? new JArray()).Select(p => new CollectionXTSearchGame
                {
                    Id = (string)g["guid"],
                    Name = (string)g["name"],
                    Platform = (string)p["name"],
                    PlatformID = (string)p["id"],
                    ReleaseDate = ParseDate((string)g["original_release_date"]),
                    Version = version,
                }))
                .Where(g => PlatformMatches(g.Platform, platform))
                .ToList();
        }

        /// <summary>The game <paramref name="guid"/>; <paramref name="platform"/> (name or id) picks the platform reported.</summary>
        internal static async Task<CollectionXTSearchGame> GetAsync(string guid, string platform, ApiKey key, string version, string cacheFile)
        {
            var o = await CallAsync("game/" + Uri.EscapeDataString(guid) + "/",
                "&field_list=guid,name,deck,original_release_date,platforms,developers,publishers,genres,image,images,site_detail_url", key, version, cacheFile);
            var g = o["results"] as JObject;
            if (g == null || g["guid"] == null) return null;
            var platforms = g["platforms"] as JArray ?? new JArray();
            // A platform matching by id or by name is taken first; if none matches, the first
            // platform is used. With no platforms p is null and both platform fields stay null.
            var p = platforms.FirstOrDefault(x => (string)x["id"] == platform || PlatformMatches((string)x["name"], platform)) ?? platforms.FirstOrDefault();
            // The cover is the super-size image, and artworks keep only the images that have an
            // original address.
            return new CollectionXTSearchGame
            {
                Id = (string)g["guid"],
                Name = (string)g["name"],
                Platform = (string)p?["name"],
                PlatformID = (string)p?["id"],
                ReleaseDate = ParseDate((string)g["original_release_date"]),
                Description = (string)g["deck"],
                Developer = Names(g["developers"]),
                Publisher = Names(g["publishers"]),
                Genre = Names(g["genres"]),
                CoverPictureURI = (string)g.SelectToken("image.super_url"),
                ArtworksURI = (g["images"] ?? new JArray()).Select(i => (string)i["original"]).Where(u => u != null).ToList(),
                ProviderGameUrl = (string)g["site_detail_url"],
                Version = version,
            };
        }

        private static string Names(JToken list) =>
            string.Join(",", (list as JArray ?? new JArray()).Select(x => (string)x["name"]));

        /// <summary>
        /// A missing or unparseable date gives DateTime.MinValue; the time of day is dropped.
        /// </summary>
        private static DateTime ParseDate(string s) =>
            DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d.Date : DateTime.MinValue;
    }
}
