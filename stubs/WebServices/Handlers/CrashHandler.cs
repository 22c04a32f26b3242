// Stand-in for the crash report service (/crash/): a form POST (app, version, exception, secure, email, msg) saved to crashreports/.
using System;
using System.IO;
using System.Linq;

namespace WebServices
{
    class CrashHandler : Handler
    {
        public override string Prefix => "crash";

        public override void Handle(Req r)
        {
            if (r.Method != "POST") { r.Text("Method not allowed", 405); return; }
            var form = r.Form();
            if (!Accepted("crash", "secure", form.TryGetValue("secure", out var s) ? s : null)) { r.Text("Forbidden", 403); return; }
            if (!form.ContainsKey("exception")) { r.Text("Missing exception", 400); return; }

            string dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "crashreports");
            Directory.CreateDirectory(dir);
            string file = Path.Combine(dir, DateTime.UtcNow.ToString("yyyyMMdd-HHmmss-fff") + "-" + Guid.NewGuid().ToString("N").Substring(0, 6) + ".txt");
            File.WriteAllLines(file, form.Where(f => f.Key != "secure").Select(f => f.Key + ": " + f.Value));
            r.Text("OK");
        }
    }
}
