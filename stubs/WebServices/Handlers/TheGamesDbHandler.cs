// Stand-in for the TheGamesDB API v1 (/thegamesdb/): games by name or id, images, genre/developer/publisher lists, pictures.
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class TheGamesDbHandler : Handler
    {
        public override string Prefix => "thegamesdb";

        public override void Handle(Req r)
        {
            var img = Regex.Match(r.Path, @"^images/original/(boxart/front|fanart)/(\d+)-1\.png$");
            if (img.Success)
            {
                bool cover = img.Groups[1].Value != "fanart";
                if (Entry(new GameDb(), long.Parse(img.Groups[2].Value)) == null) { r.Text("Not found", 404); return; }
                r.Send(Png(r.Path, cover ? 120 : 320, cover ? 170 : 180), "image/png");
                return;
            }

            string key = r.Query["apikey"];
            if (string.IsNullOrEmpty(key)) { r.Json(new { code = 401, status = "This route requires and API key and no API key was provided." }, 401); return; }
            if (!Accepted("thegamesdb", "apikeys", key)) { r.Json(new { code = 403, status = "Invalid API key" }, 403); return; }

            var db = new GameDb();
            string route = Regex.Replace(r.Path, @"^v1(\.\d+)?/", "").TrimEnd('/');
            switch (route)
            {
                case "Games/ByGameName":
                    Games(r, db, AllEntries(db).Where(e => NameMatches((string)e.Item1["name"], r.Query["name"]))
                        .Where(e => r.Query["filter[platform]"] == null || r.Query["filter[platform]"].Split(',').Contains((string)e.Item2["tgdbId"])));
                    break;
                case "Games/ByGameID":
                    Games(r, db, (r.Query["id"] ?? "").Split(',').Select(i => long.TryParse(i, out var n) ? Entry(db, n) : null).Where(e => e != null));
                    break;
                case "Games/Images":
                    var types = (r.Query["filter[type]"] ?? "boxart,fanart").Split(',');
                    var images = new JObject();
                    foreach (var id in (r.Query["games_id"] ?? "").Split(',').Where(i => long.TryParse(i, out var n) && Entry(db, n) != null))
                        images[id] = new JArray(new[] { "boxart", "fanart" }.Where(types.Contains).Select(t => new JObject
                        {
                            ["id"] = long.Parse(id) * 10 + (t == "boxart" ? 1 : 2), ["type"] = t, ["side"] = t == "boxart" ? "front" : null,
                            ["filename"] = (t == "boxart" ? "boxart/front/" : "fanart/") + id + "-1.png",
                        }));
                    r.Json(Ok(new JObject { ["count"] = images.Count, ["base_url"] = BaseUrls(r), ["images"] = images }));
                    break;
                case "Genres":
                    r.Json(Ok(new JObject { ["genres"] = List(db.Root["genres"]) }));
                    break;
                case "Developers":
                case "Publishers":
                    r.Json(Ok(new JObject { [route.ToLowerInvariant()] = List(db.Root["companies"]) }));
                    break;
                default:
                    r.Json(new { code = 404, status = "Not found" }, 404);
                    break;
            }
        }

        /// <summary>(game, platform) pairs, one TheGamesDB entry each.</summary>
        static IEnumerable<System.Tuple<JObject, JObject>> AllEntries(GameDb db) =>
            db.Games.SelectMany(g => db.Platforms(g).Select(p => System.Tuple.Create(g, p)));

        /// <summary>
        /// Ids are derived here, not stored: game id times ten plus the platform's number, so game
        /// 12 on platform number 3 is entry 123.
        /// </summary>
        static System.Tuple<JObject, JObject> Entry(GameDb db, long id) =>
            AllEntries(db).FirstOrDefault(e => (long)e.Item1["id"] * 10 + (long)e.Item2["number"] == id);

        static void Games(Req r, GameDb db, IEnumerable<System.Tuple<JObject, JObject>> entries)
        {
            var fields = (r.Query["fields"] ?? "").Split(',');
            var include = (r.Query["include"] ?? "").Split(',');
            var list = entries.ToList();
            var games = new JArray(list.Select(e =>
            {
                var o = new JObject
                {
                    ["id"] = (long)e.Item1["id"] * 10 + (long)e.Item2["number"],
                    ["game_title"] = e.Item1["name"],
                    ["release_date"] = db.Released(e.Item1, (string)e.Item2["key"]),
                    ["platform"] = e.Item2["tgdbId"],
                    ["developers"] = e.Item1["developers"],
                };
                if (fields.Contains("overview")) o["overview"] = e.Item1["summary"];
                if (fields.Contains("publishers")) o["publishers"] = e.Item1["publishers"];
                if (fields.Contains("genres")) o["genres"] = e.Item1["genres"];
                return o;
            }));
            var inc = new JObject();
            if (include.Contains("platform"))
                inc["platform"] = new JObject { ["data"] = new JObject(list.Select(e => e.Item2).Distinct().Select(p =>
                    new JProperty((string)p["tgdbId"], new JObject { ["id"] = p["tgdbId"], ["name"] = p["tgdbName"], ["alias"] = p["key"] }))) };
            if (include.Contains("boxart"))
                inc["boxart"] = new JObject
                {
                    ["base_url"] = BaseUrls(r),
                    ["data"] = new JObject(games.Select(g => new JProperty((string)g["id"], new JArray(new JObject
                        { ["id"] = (long)g["id"] * 10 + 1, ["type"] = "boxart", ["side"] = "front", ["filename"] = "boxart/front/" + g["id"] + "-1.png" })))),
                };
            var answer = Ok(new JObject { ["count"] = games.Count, ["games"] = games });
            answer["include"] = inc;
            r.Json(answer);
        }

        /// <summary>
        /// Only the original size is listed, where TheGamesDB's base_url also names smaller sizes
        /// such as thumb.
        /// </summary>
        static JObject BaseUrls(Req r) => new JObject { ["original"] = r.Root + "thegamesdb/images/original/" };

        static JObject List(JToken items) =>
            new JObject(items.Select(i => new JProperty((string)i["id"], new JObject { ["id"] = i["id"], ["name"] = i["name"] })));

        /// <summary>
        /// TheGamesDB's responses also carry monthly allowance counters and paging data; this
        /// envelope has only code, status and data.
        /// </summary>
        static JObject Ok(JObject data) => new JObject { ["code"] = 200, ["status"] = "Success", ["data"] = data };
    }
}
