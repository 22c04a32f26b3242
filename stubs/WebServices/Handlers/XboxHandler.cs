// Stand-in for the Xbox API v2 (/xbox/<xuid>/xboxonegames, /xbox/<xuid>/game-stats/<titleId>), key in the X-Auth header.
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class XboxHandler : Handler
    {
        public override string Prefix => "xbox";

        public override void Handle(Req r)
        {
            if (!Accepted("xbox", "apikeys", r.Header("X-Auth")))
            {
                r.Json(new { success = false, error_code = 403, error_message = "Invalid API Key" }, 403);
                return;
            }
            var m = Regex.Match(r.Path, @"^(\d+)/(xboxonegames|game-stats/(\d+))/?$");
            var user = m.Success ? Data("xbox.json")["users"].FirstOrDefault(u => (string)u["xuid"] == m.Groups[1].Value) : null;
            if (user == null) { r.Json(new { success = false, error_code = 404, error_message = "User not found" }, 404); return; }

            if (m.Groups[2].Value == "xboxonegames")
            {
                var titles = user["titles"].Select(t => new JObject { ["titleId"] = t["titleId"], ["name"] = t["name"], ["titleType"] = "Game", ["platforms"] = new JArray("XboxOne") });
                r.Json(new JObject { ["xuid"] = user["xuid"], ["titles"] = new JArray(titles), ["pagingInfo"] = new JObject { ["totalRecords"] = user["titles"].Count() } });
                return;
            }
            var title = user["titles"].FirstOrDefault(t => (string)t["titleId"] == m.Groups[3].Value);
            if (title == null) { r.Json(new { success = false, error_code = 404, error_message = "Title not found" }, 404); return; }
            var stats = new JArray();
            if (title["minutesPlayed"] != null)
                stats.Add(new JObject { ["name"] = "MinutesPlayed", ["titleid"] = title["titleId"], ["type"] = "Integer", ["value"] = (string)title["minutesPlayed"] });
            r.Json(new JObject
            {
                ["groups"] = new JArray(),
                ["statlistscollection"] = new JArray(new JObject { ["arrangebyfield"] = "xuid", ["arrangebyfieldid"] = user["xuid"], ["stats"] = stats }),
            });
        }
    }
}
