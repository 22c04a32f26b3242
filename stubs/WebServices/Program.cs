// Stand-in for the web servers the program talks to (game databases, Steam, Xbox, Google Books, crash reports, updates):
// one HttpListener on 127.0.0.1, a path prefix per service, each served by one Handlers/*.cs file from data/*.json.
// Usage: mono WebServices.exe [port]   (default 18080)
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Threading.Tasks;

namespace WebServices
{
    static class Program
    {
        static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 18080;
            var handlers = typeof(Handler).Assembly.GetTypes()
                .Where(t => t.IsSubclassOf(typeof(Handler)) && !t.IsAbstract)
                .Select(t => (Handler)Activator.CreateInstance(t))
                .ToDictionary(h => h.Prefix, StringComparer.OrdinalIgnoreCase);

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("WebServices listening on http://127.0.0.1:" + port + "/ (" + string.Join(", ", handlers.Keys.OrderBy(k => k)) + ")");
            while (listener.IsListening)
            {
                var ctx = listener.GetContext();
                Task.Run(() => Serve(ctx, handlers));
            }
        }

        static void Serve(HttpListenerContext ctx, Dictionary<string, Handler> handlers)
        {
            var req = new Req(ctx);
            try
            {
                string path = ctx.Request.Url.AbsolutePath.TrimStart('/');
                int slash = path.IndexOf('/');
                string prefix = slash < 0 ? path : path.Substring(0, slash);
                req.Path = slash < 0 ? "" : Uri.UnescapeDataString(path.Substring(slash + 1));
                if (handlers.TryGetValue(prefix, out var handler)) handler.Handle(req);
                else req.Text("No service at /" + prefix + "/", 404);
            }
            catch (Exception e)
            {
                Console.Error.WriteLine(e);
                try { req.Text("Internal error: " + e.Message, 500); } catch (Exception) { }
            }
            Console.WriteLine($"{ctx.Request.HttpMethod} {ctx.Request.Url.PathAndQuery} -> {ctx.Response.StatusCode}");
        }
    }
}
