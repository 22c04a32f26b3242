// Stand-in web service: the game list of data/games.json shared by the TheGamesDB, GiantBomb and IGDB handlers.
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class GameDb
    {
        public readonly JObject Root = Handler.Data("games.json");

        public IEnumerable<JObject> Games => Root["games"].Cast<JObject>();
        public JObject Game(long id) => Games.FirstOrDefault(g => (long)g["id"] == id);
        public IEnumerable<JObject> Search(string query) => Games.Where(g => Handler.NameMatches((string)g["name"], query));

        public JObject Platform(string key) => Root["platforms"].Cast<JObject>().First(p => (string)p["key"] == key);
        public IEnumerable<JObject> Platforms(JObject game) => game["platforms"].Select(k => Platform((string)k));

        public string Company(long id) => (string)Root["companies"].First(c => (long)c["id"] == id)["name"];
        public string Genre(long id) => (string)Root["genres"].First(c => (long)c["id"] == id)["name"];

        /// <summary>The release date on one platform ("yyyy-MM-dd").</summary>
        public string Released(JObject game, string platformKey) => (string)game["releases"]?[platformKey] ?? (string)game["released"];

        public static long Unix(string date) =>
            (long)(DateTime.SpecifyKind(DateTime.Parse(date, System.Globalization.CultureInfo.InvariantCulture), DateTimeKind.Utc) - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds;

        public static string Slug(string name) =>
            new string(name.ToLowerInvariant().Select(c => char.IsLetterOrDigit(c) ? c : '-').ToArray()).Replace("--", "-").Trim('-');
    }
}
