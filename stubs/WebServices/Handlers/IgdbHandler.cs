// Stand-in for the IGDB API v4 (/igdb/): POST games with an Apicalypse body (search "x"; where id = n; limit n;), pictures, game pages.
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class IgdbHandler : Handler
    {
        public override string Prefix => "igdb";

        public override void Handle(Req r)
        {
            var db = new GameDb();
            var m = Regex.Match(r.Path, @"^image/upload/(t_\w+)/(co|ar)(\d+)(-\d)?\.png$");
            if (m.Success)
            {
                if (db.Game(long.Parse(m.Groups[3].Value)) == null) { r.Text("Not found", 404); return; }
                bool big = m.Groups[1].Value != "t_thumb";
                if (m.Groups[2].Value == "co") r.Send(Png(r.Path, big ? 120 : 45, big ? 170 : 64), "image/png");
                else r.Send(Png(r.Path, big ? 320 : 45, big ? 180 : 25), "image/png");
                return;
            }
            m = Regex.Match(r.Path, @"^site/games/(.+)$");
            if (m.Success)
            {
                var game = db.Games.FirstOrDefault(g => GameDb.Slug((string)g["name"]) == m.Groups[1].Value);
                if (game == null) r.Text("Not found", 404);
                else r.Text(Html((string)game["name"], (string)game["summary"]), 200, "text/html; charset=utf-8");
                return;
            }

            if (!TwitchHandler.Valid(r.Header("Client-ID"), r.Header("Authorization")))
            {
                r.Json(new { message = "Authorization Failure. Have you tried:", Tip1 = "Ensure you are sending Authorization and Client-ID as headers." }, 401);
                return;
            }
            if (r.Path.TrimEnd('/') != "games" || r.Method != "POST")
            {
                r.Json(new JArray(new JObject { ["title"] = "Not Found", ["status"] = 404 }), 404);
                return;
            }

            // Only search, where id = and limit are read here, so fields, sort, offset and other
            // filters are ignored. Every game therefore comes back with the full expanded set of
            // fields, whereas IGDB returns only ids for fields the body does not name.
            string body = r.Body;
            var search = Regex.Match(body, "search\\s+\"((?:[^\"\\\\]|\\\\.)*)\"\\s*;");
            var where = Regex.Match(body, @"where\s+id\s*=\s*\(?([\d,\s]+)\)?\s*;");
            var limit = Regex.Match(body, @"limit\s+(\d+)\s*;");
            var games = search.Success ? db.Search(Regex.Unescape(search.Groups[1].Value))
                : where.Success ? where.Groups[1].Value.Split(',').Select(i => db.Game(long.Parse(i.Trim()))).Where(g => g != null)
                : db.Games;
            if (search.Success && where.Success)
                games = games.Where(g => where.Groups[1].Value.Split(',').Any(i => i.Trim() == (string)g["id"]));
            games = games.Take(limit.Success ? int.Parse(limit.Groups[1].Value) : 10);
            r.Json(new JArray(games.Select(g => Game(r, db, g))));
        }

        static JObject Game(Req r, GameDb db, JObject g)
        {
            long id = (long)g["id"];
            string images = "//" + r.Root.Substring("http://".Length) + "igdb/image/upload/t_thumb/";
            var platforms = db.Platforms(g).ToList();
            return new JObject
            {
                ["id"] = id,
                ["name"] = g["name"],
                ["url"] = r.Root + "igdb/site/games/" + GameDb.Slug((string)g["name"]),
                ["summary"] = g["summary"],
                ["first_release_date"] = platforms.Min(p => GameDb.Unix(db.Released(g, (string)p["key"]))),
                ["platforms"] = new JArray(platforms.Select(p => new JObject { ["id"] = p["igdbId"], ["name"] = p["igdbName"] })),
                ["genres"] = new JArray(g["genres"].Select(i => new JObject { ["id"] = i, ["name"] = db.Genre((long)i) })),
                ["cover"] = new JObject { ["id"] = id, ["url"] = images + "co" + id + ".png" },
                ["artworks"] = new JArray(new[] { 1, 2 }.Select(n => new JObject { ["id"] = id * 10 + n, ["url"] = images + "ar" + id + "-" + n + ".png" })),
                ["involved_companies"] = new JArray(g["developers"].Concat(g["publishers"]).Distinct().Select(c => new JObject
                {
                    ["id"] = id * 100 + (long)c,
                    ["company"] = new JObject { ["id"] = c, ["name"] = db.Company((long)c) },
                    ["developer"] = g["developers"].Any(d => (long)d == (long)c),
                    ["publisher"] = g["publishers"].Any(d => (long)d == (long)c),
                })),
                ["release_dates"] = new JArray(platforms.Select(p => new JObject
                {
                    ["id"] = id * 100 + (long)p["number"],
                    ["date"] = GameDb.Unix(db.Released(g, (string)p["key"])),
                    ["platform"] = p["igdbId"],
                    ["category"] = 0,
                    ["region"] = 8,
                    ["human"] = db.Released(g, (string)p["key"]),
                })),
            };
        }
    }
}
