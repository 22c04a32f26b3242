// Stand-in for the Google Books API v1 volumes search (/googlebooks/volumes?q=isbn:|intitle:|words) and its cover pictures.
using System.Linq;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class GoogleBooksHandler : Handler
    {
        public override string Prefix => "googlebooks";

        public override void Handle(Req r)
        {
            var volumes = Data("books.json")["volumes"];
            var cover = Regex.Match(r.Path, @"^covers/(\w+)\.png$");
            if (cover.Success)
            {
                if (volumes.Any(v => (string)v["id"] == cover.Groups[1].Value)) r.Send(Png(r.Path, 90, 140), "image/png");
                else r.Text("Not found", 404);
                return;
            }
            if (r.Query["key"] != null && !Accepted("googlebooks", "apikeys", r.Query["key"]))
            {
                r.Json(new { error = new { code = 400, message = "API key not valid. Please pass a valid API key.", status = "INVALID_ARGUMENT" } }, 400);
                return;
            }
            if (r.Path.TrimEnd('/') != "volumes") { r.Json(new { error = new { code = 404, message = "Not Found" } }, 404); return; }
            string q = (r.Query["q"] ?? "").Trim();
            if (q.Length == 0) { r.Json(new { error = new { code = 400, message = "Missing query.", status = "INVALID_ARGUMENT" } }, 400); return; }

            // The real Google Books API accepts several operators in one query, such as inauthor:
            // or subject:. Here only a leading isbn: or intitle: is understood, and any other
            // operator's name is matched as a title word.
            var hits = q.StartsWith("isbn:")
                ? volumes.Where(v => (string)v["isbn13"] == q.Substring(5).Replace("-", "") || (string)v["isbn10"] == q.Substring(5).Replace("-", ""))
                : volumes.Where(v => NameMatches((string)v["title"], q.StartsWith("intitle:") ? q.Substring(8) : q)).ToList();
            int start = int.TryParse(r.Query["startIndex"], out var s) ? s : 0;
            // The real API rejects a maxResults above 40, while this stub takes any number.
            int max = int.TryParse(r.Query["maxResults"], out var n) ? n : 10;
            var items = hits.Skip(start).Take(max).Select(v => new JObject
            {
                ["kind"] = "books#volume",
                ["id"] = v["id"],
                ["volumeInfo"] = new JObject
                {
                    ["title"] = v["title"], ["authors"] = v["authors"], ["publisher"] = v["publisher"], ["publishedDate"] = v["publishedDate"],
                    ["description"] = v["description"], ["pageCount"] = v["pageCount"],
                    ["industryIdentifiers"] = new JArray(new JObject { ["type"] = "ISBN_13", ["identifier"] = v["isbn13"] }, new JObject { ["type"] = "ISBN_10", ["identifier"] = v["isbn10"] }),
                    ["imageLinks"] = new JObject { ["thumbnail"] = r.Root + "googlebooks/covers/" + v["id"] + ".png" },
                },
            });
            var answer = new JObject { ["kind"] = "books#volumes", ["totalItems"] = hits.Count() };
            if (items.Any()) answer["items"] = new JArray(items);
            r.Json(answer);
        }
    }
}
