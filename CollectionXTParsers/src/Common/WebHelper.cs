/*
 * Builds provider addresses from appSettings, sends GET and POST requests through one shared
 * HttpClient and downloads pictures. SendAsync first looks in the caller's JSON cache file under a
 * key made of method, address and body. Only on a miss does it send the request, then it stores a
 * successful answer there and returns it. The cache is used only when the cacheFile argument looks
 * like a path, and a static lock makes cache reads and writes in the process take turns. Error
 * statuses become WebServiceException, whose message carries the service's own error text.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Net.Http;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace CollectionXT.Parsers.Common
{
    /// <summary>HTTP calls to the providers, with their answers kept for a day in the caller's cache file.</summary>
    internal static class WebHelper
    {
        /// <summary>
        /// One client serves every call, so connections are reused; a request that runs past 30
        /// seconds is abandoned with an exception.
        /// </summary>
        private static readonly HttpClient Client = new HttpClient { Timeout = TimeSpan.FromSeconds(30) };
        private static readonly object CacheLock = new object();
        private static readonly TimeSpan CacheAge = TimeSpan.FromDays(1);

        /// <summary>The address in appSettings key <paramref name="key"/>, with <paramref name="relative"/> appended.</summary>
        internal static string Url(string key, string relative = "")
        {
            string b = ConfigurationManager.AppSettings[key];
            if (string.IsNullOrEmpty(b)) throw new ConfigurationErrorsException("Missing appSettings key " + key);
            // The separator is added only when missing: a setting ending in "api" plus "search/"
            // gives "api/search/", while a setting already ending in "/" is used as it is.
            if (relative.Length > 0 && !b.EndsWith("/")) b += "/";
            return b + relative;
        }

        /// <summary>
        /// Null is sent as an empty parameter instead of throwing.
        /// </summary>
        internal static string Q(string value) => Uri.EscapeDataString(value ?? "");

        /// <summary>True when no platform is asked for, or the name is it ("Xbox One" also matches "Microsoft Xbox One", "PC" "PC (Microsoft Windows)").</summary>
        internal static bool PlatformMatches(string name, string wanted) =>
            string.IsNullOrEmpty(wanted) || string.Equals(name, wanted, StringComparison.OrdinalIgnoreCase)
            || (name ?? "").EndsWith(" " + wanted, StringComparison.OrdinalIgnoreCase)
            || (name ?? "").StartsWith(wanted + " (", StringComparison.OrdinalIgnoreCase);

        /// <summary>Sends the request (GET without body, POST with one) and returns the body; a non-success status throws WebServiceException.</summary>
        internal static async Task<string> SendAsync(string url, string version, string body = null,
            IDictionary<string, string> headers = null, string cacheFile = null)
        {
            // The regex blanks the value after api_key, apikey or client_secret, so
            // "?apikey=abc&id=5" is stored as "?apikey=&id=5". The cache file then holds no key,
            // and a changed key still finds earlier answers. The POST body is part of the cache
            // key, so different queries to one endpoint are cached apart.
            string cacheKey = (body == null ? "GET " : "POST ") + Regex.Replace(url, "(api_?key|client_secret)=[^&]*", "$1=") + (body == null ? "" : " " + body);
            string cached = ReadCache(cacheFile, cacheKey);
            if (cached != null) return cached;

            var req = new HttpRequestMessage(body == null ? HttpMethod.Get : HttpMethod.Post, url);
            req.Headers.TryAddWithoutValidation("User-Agent", "CollectionXT/" + version);
            req.Headers.TryAddWithoutValidation("Accept", "application/json");
            if (headers != null)
                foreach (var h in headers) req.Headers.TryAddWithoutValidation(h.Key, h.Value);
            if (body != null) req.Content = new StringContent(body, Encoding.UTF8, "text/plain");

            using (var res = await Client.SendAsync(req).ConfigureAwait(false))
            {
                string text = await res.Content.ReadAsStringAsync().ConfigureAwait(false);
                // The body is read before the status check so the exception can show the service's
                // error text; failed answers never reach the cache.
                if (!res.IsSuccessStatusCode) throw new WebServiceException((int)res.StatusCode, res.ReasonPhrase, text);
                WriteCache(cacheFile, cacheKey, text);
                return text;
            }
        }

        /// <summary>
        /// Pictures skip the cache and block the calling thread until done; an error status gives
        /// null, which the Download methods report as False.
        /// </summary>
        internal static byte[] GetBytes(string url, string version)
        {
            var req = new HttpRequestMessage(HttpMethod.Get, url);
            req.Headers.TryAddWithoutValidation("User-Agent", "CollectionXT/" + version);
            using (var res = Client.SendAsync(req).GetAwaiter().GetResult())
            {
                if (!res.IsSuccessStatusCode) return null;
                return res.Content.ReadAsByteArrayAsync().GetAwaiter().GetResult();
            }
        }

        /// <summary>A cache file is a full path; anything else (empty, a platform name) means no cache.</summary>
        internal static bool IsCacheFile(string path) =>
            !string.IsNullOrEmpty(path) && (Path.IsPathRooted(path) || path.Contains("\\"));

        private static string ReadCache(string file, string key)
        {
            if (!IsCacheFile(file)) return null;
            lock (CacheLock)
            {
                var entry = Load(file)[key] as JObject;
                // An entry older than CacheAge (one day) counts as a miss, so a fresh request
                // replaces it.
                if (entry == null || DateTime.UtcNow - (DateTime)entry["date"] > CacheAge) return null;
                return (string)entry["body"];
            }
        }

        private static void WriteCache(string file, string key, string body)
        {
            if (!IsCacheFile(file)) return;
            lock (CacheLock)
            {
                var all = Load(file);
                all[key] = new JObject { ["date"] = DateTime.UtcNow, ["body"] = body };
                // The properties are copied to a list so entries can be removed while looping;
                // expired entries are dropped on every write, so the file keeps about a day of
                // answers.
                foreach (var p in new List<JProperty>(all.Properties()))
                    if (DateTime.UtcNow - (DateTime)p.Value["date"] > CacheAge) p.Remove();
                // A file that cannot be written is ignored: the answer is still returned, just not
                // cached.
                try { File.WriteAllText(file, all.ToString(Formatting.None)); }
                catch (Exception e) when (e is IOException || e is UnauthorizedAccessException) { }
            }
        }

        private static JObject Load(string file)
        {
            // A missing file, or one that is not valid JSON, starts an empty cache that the next
            // write overwrites.
            try { return File.Exists(file) ? JObject.Parse(File.ReadAllText(file)) : new JObject(); }
            catch (JsonException) { return new JObject(); }
        }
    }

    /// <summary>A provider answered with an error status.</summary>
    internal class WebServiceException : Exception
    {
        internal WebServiceException(int status, string reason, string body)
            : base($"{status} {reason}: {Describe(body)}")
        {
            Status = status;
            Body = body;
        }

        internal int Status { get; }
        internal string Body { get; }

        private static string Describe(string body)
        {
            try
            {
                var o = JToken.Parse(body) as JObject;
                // The first of error, message, status or title found is used, and when it is an
                // object its own message is taken: {"error":"Invalid API Key"} with 401 gives "401
                // Unauthorized: Invalid API Key".
                var m = o?["error"] ?? o?["message"] ?? o?["status"] ?? o?["title"];
                if (m != null) return m.Type == JTokenType.Object ? (string)m["message"] : (string)m;
            }
            catch (JsonException) { }
            // Bodies that are not JSON objects, or that have none of those fields, are shown cut
            // to 200 characters.
            return body.Length > 200 ? body.Substring(0, 200) : body;
        }
    }
}
