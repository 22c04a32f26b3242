// Stand-in web service plumbing: the handler base, the request/answer helper, the data files and generated pictures.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    /// <summary>One service, answering the requests whose path starts with /Prefix/.</summary>
    abstract class Handler
    {
        public abstract string Prefix { get; }
        public abstract void Handle(Req r);

        /// <summary>A data file of data/ beside the exe, read at each request so edits apply at once.</summary>
        internal static JObject Data(string name) =>
            JObject.Parse(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)));

        internal static bool Accepted(string service, string field, string key) =>
            !string.IsNullOrEmpty(key) && (Data("keys.json")[service]?[field] as JArray ?? new JArray()).Any(k => (string)k == key);

        /// <summary>True when every word of the query is in the name (case ignored).</summary>
        internal static bool NameMatches(string name, string query)
        {
            var words = (query ?? "").ToLowerInvariant().Split(new[] { ' ', ':', '-', ',' }, StringSplitOptions.RemoveEmptyEntries);
            return words.Length > 0 && words.All(w => name.ToLowerInvariant().Contains(w));
        }

        /// <summary>A small PNG whose colours come from the seed, so each picture differs.</summary>
        internal static byte[] Png(string seed, int width, int height)
        {
            int h = seed.Aggregate(17, (a, c) => a * 31 + c);
            var c1 = Color.FromArgb(255, (h >> 16) & 255, (h >> 8) & 255, h & 255);
            var c2 = Color.FromArgb(255, 255 - c1.R, 255 - c1.G, 255 - c1.B);
            using (var bmp = new Bitmap(width, height))
            using (var g = Graphics.FromImage(bmp))
            using (var ms = new MemoryStream())
            {
                g.Clear(c1);
                using (var b = new SolidBrush(c2))
                    for (int y = 0; y < height; y += 20) g.FillRectangle(b, 0, y, width, 8);
                bmp.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }

        internal static string Html(string title, string text) =>
            "<html><head><title>" + WebUtility.HtmlEncode(title) + "</title></head><body><h1>" + WebUtility.HtmlEncode(title) +
            "</h1><p>" + WebUtility.HtmlEncode(text) + "</p></body></html>";
    }

    /// <summary>A request and the ways to answer it.</summary>
    class Req
    {
        private readonly HttpListenerContext _ctx;
        private string _body;

        public Req(HttpListenerContext ctx) { _ctx = ctx; }

        /// <summary>The path after /prefix/, unescaped.</summary>
        public string Path { get; set; }
        public string Method => _ctx.Request.HttpMethod;
        public NameValueCollection Query => _ctx.Request.QueryString;
        public string Header(string name) => _ctx.Request.Headers[name];
        /// <summary>http://host:port/ as the client called it.</summary>
        public string Root => "http://" + _ctx.Request.Url.Authority + "/";

        public string Body
        {
            get
            {
                if (_body == null)
                    using (var sr = new StreamReader(_ctx.Request.InputStream, Encoding.UTF8)) _body = sr.ReadToEnd();
                return _body;
            }
        }

        /// <summary>The body as form fields (application/x-www-form-urlencoded).</summary>
        public Dictionary<string, string> Form()
        {
            var form = new Dictionary<string, string>();
            foreach (var p in Body.Split(new[] { '&' }, StringSplitOptions.RemoveEmptyEntries).Select(p => p.Split(new[] { '=' }, 2)))
                form[Uri.UnescapeDataString(p[0].Replace('+', ' '))] = p.Length > 1 ? Uri.UnescapeDataString(p[1].Replace('+', ' ')) : "";
            return form;
        }

        public void Send(byte[] data, string contentType, int status = 200)
        {
            _ctx.Response.StatusCode = status;
            _ctx.Response.ContentType = contentType;
            _ctx.Response.ContentLength64 = data.Length;
            _ctx.Response.OutputStream.Write(data, 0, data.Length);
            _ctx.Response.OutputStream.Close();
        }

        public void Text(string text, int status = 200, string contentType = "text/plain; charset=utf-8") =>
            Send(Encoding.UTF8.GetBytes(text), contentType, status);

        public void Json(object value, int status = 200) =>
            Text(JsonConvert.SerializeObject(value), status, "application/json; charset=utf-8");
    }
}
