/*
 * Searches the Google Books volumes endpoint by ISBN or by title and maps each volume's info to a
 * GoogleBook. Initialize reads the endpoint address from appSettings, and SearchAsync calls it
 * itself when it has not run yet. Requests are sent without a cache file, so they are never
 * cached.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using CollectionXT.Parsers.Common;
using Newtonsoft.Json.Linq;

namespace CollectionXT.Parsers.GoogleApi
{
    /// <summary>Looks books up in the Google Books API (volumes).</summary>
    public class GoogleApiBook
    {
        private string _volumesUrl;

        public Task Initialize()
        {
            _volumesUrl = WebHelper.Url("GoogleBooksApiUrl", "volumes");
            return Task.FromResult(0);
        }

        /// <summary>
        /// Hyphens are removed and spaces trimmed, so "978-0-00-000000-0" is searched as
        /// isbn:9780000000000.
        /// </summary>
        public Task<List<GoogleBook>> SearchByISBN(string isbn, int startIndex, int maxResults) =>
            SearchAsync("isbn:" + isbn.Replace("-", "").Trim(), startIndex, maxResults);

        public Task<List<GoogleBook>> SearchByTitle(string title, int startIndex, int maxResults) =>
            SearchAsync("intitle:" + title.Trim(), startIndex, maxResults);

        private async Task<List<GoogleBook>> SearchAsync(string q, int startIndex, int maxResults)
        {
            if (_volumesUrl == null) await Initialize();
            var o = JObject.Parse(await WebHelper.SendAsync(_volumesUrl + "?q=" + WebHelper.Q(q) + "&startIndex=" + startIndex + "&maxResults=" + maxResults, ""));
            // No items gives an empty list. Authors are joined with comma and space, and ISBN is
            // the ISBN_13 identifier, or null when the volume has none.
            return (o["items"] ?? new JArray()).Select(i => i["volumeInfo"]).Select(v => new GoogleBook
            {
                Title = (string)v["title"],
                Authors = string.Join(", ", (v["authors"] ?? new JArray()).Select(a => (string)a)),
                Publisher = (string)v["publisher"],
                PublishedDate = (string)v["publishedDate"],
                ISBN = (string)(v["industryIdentifiers"] ?? new JArray()).FirstOrDefault(x => (string)x["type"] == "ISBN_13")?["identifier"],
            }).ToList();
        }
    }

    /// <summary>One volume found by GoogleApiBook.</summary>
    public class GoogleBook
    {
        public string Title { get; set; }
        public string Authors { get; set; }
        public string Publisher { get; set; }
        public string PublishedDate { get; set; }
        public string ISBN { get; set; }
    }
}
