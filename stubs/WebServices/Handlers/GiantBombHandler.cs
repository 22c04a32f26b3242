// Stand-in for the GiantBomb API (/giantbomb/): link-code validate, search, game details, pictures and game pages.
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class GiantBombHandler : Handler
    {
        public override string Prefix => "giantbomb";

        public override void Handle(Req r)
        {
            var db = new GameDb();
            var m = Regex.Match(r.Path, @"^(images|site/games)/3030-(\d+)/(cover|art1|art2)?(\.png)?/?$");
            if (m.Success)
            {
                var game = db.Game(long.Parse(m.Groups[2].Value));
                if (game == null) r.Text("Not found", 404);
                else if (m.Groups[1].Value == "site/games") r.Text(Html((string)game["name"], (string)game["summary"]), 200, "text/html; charset=utf-8");
                else if (m.Groups[3].Value == "cover") r.Send(Png(r.Path, 120, 170), "image/png");
                else r.Send(Png(r.Path, 320, 180), "image/png");
                return;
            }

            if (r.Path.TrimEnd('/') == "validate")
            {
                string apiKey = (string)Data("keys.json")["giantbomb"]["linkCodes"][r.Query["link_code"] ?? ""];
                if (apiKey == null) r.Json(new { status_code = 100, error = "Invalid link code" }, 401);
                else r.Json(new { status_code = 1, error = "OK", api_key = apiKey });
                return;
            }

            if (!Accepted("giantbomb", "apikeys", r.Query["api_key"]))
            {
                r.Json(Answer("Invalid API Key", 100, new JArray()), 401);
                return;
            }

            m = Regex.Match(r.Path, @"^game/3030-(\d+)/?$");
            if (r.Path.TrimEnd('/') == "search")
            {
                int limit = int.TryParse(r.Query["limit"], out var l) ? l : 10;
                // The real GiantBomb search can also return other resource types, such as
                // franchises or characters, but this stub only ever lists games.
                var hits = (r.Query["resources"] ?? "game").Split(',').Contains("game") ? db.Search(r.Query["query"]).Take(limit) : Enumerable.Empty<JObject>();
                r.Json(Answer("OK", 1, new JArray(hits.Select(g => Game(r, db, g, false)))));
            }
            else if (m.Success && db.Game(long.Parse(m.Groups[1].Value)) is JObject game)
                r.Json(Answer("OK", 1, Game(r, db, game, true)));
            else
                r.Json(Answer("Object Not Found", 101, new JArray()), 404);
        }

        /// <summary>
        /// GiantBomb reports the limit and offset that were applied and a total across all pages.
        /// This stub always reports 10 and 0, and its total equals the number of results on the
        /// page.
        /// </summary>
        static JObject Answer(string error, int status, JToken results) => new JObject
        {
            ["error"] = error, ["limit"] = 10, ["offset"] = 0, ["number_of_page_results"] = results is JArray a ? a.Count : 1,
            ["number_of_total_results"] = results is JArray b ? b.Count : 1, ["status_code"] = status, ["results"] = results,
        };

        static JObject Game(Req r, GameDb db, JObject g, bool details)
        {
            string guid = "3030-" + g["id"];
            var o = new JObject
            {
                ["guid"] = guid,
                ["id"] = g["id"],
                ["name"] = g["name"],
                ["original_release_date"] = g["released"],
                ["platforms"] = new JArray(db.Platforms(g).Select(p => new JObject { ["id"] = p["gbId"], ["name"] = p["name"], ["abbreviation"] = p["key"] })),
                ["site_detail_url"] = r.Root + "giantbomb/site/games/" + guid + "/",
                ["resource_type"] = "game",
            };
            if (details)
            {
                o["deck"] = g["summary"];
                o["description"] = "<p>" + g["summary"] + "</p>";
                o["developers"] = new JArray(g["developers"].Select(i => new JObject { ["id"] = i, ["name"] = db.Company((long)i) }));
                o["publishers"] = new JArray(g["publishers"].Select(i => new JObject { ["id"] = i, ["name"] = db.Company((long)i) }));
                o["genres"] = new JArray(g["genres"].Select(i => new JObject { ["id"] = i, ["name"] = db.Genre((long)i) }));
                string cover = r.Root + "giantbomb/images/" + guid + "/cover.png";
                o["image"] = new JObject { ["super_url"] = cover, ["medium_url"] = cover, ["original_url"] = cover };
                o["images"] = new JArray(new[] { "art1", "art2" }.Select(a => new JObject { ["original"] = r.Root + "giantbomb/images/" + guid + "/" + a + ".png" }));
            }
            return o;
        }
    }
}
