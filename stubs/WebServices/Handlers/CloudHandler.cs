// Stand-in for the cloud account service (/cloud/): register, login, and the account's platforms (X-Api-Key header), kept in cloud/accounts.json.
using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class CloudHandler : Handler
    {
        public override string Prefix => "cloud";

        static readonly object Lock = new object();
        static readonly string File_ = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "cloud", "accounts.json");

        static string Hash(string s) => Convert.ToBase64String(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(s ?? "")));

        public override void Handle(Req r)
        {
            lock (Lock)
            {
                var accounts = File.Exists(File_) ? JObject.Parse(File.ReadAllText(File_)) : new JObject();
                var body = r.Method == "GET" ? new JObject() : JObject.Parse(r.Body);
                string email = ((string)body["email"] ?? "").Trim().ToLowerInvariant();
                var account = r.Path == "register" || r.Path == "login"
                    ? accounts[email] as JObject
                    : accounts.Properties().Select(p => (JObject)p.Value).FirstOrDefault(a => (string)a["apikey"] == r.Header("X-Api-Key"));

                if (r.Path == "register" && r.Method == "POST")
                {
                    if (!email.Contains("@") || string.IsNullOrEmpty((string)body["password"])) { r.Json(new { message = "An email address and a password are required." }, 400); return; }
                    if (account != null) { r.Json(new { message = "This email address is already registered." }, 409); return; }
                    account = new JObject { ["password"] = Hash((string)body["password"]), ["apikey"] = Guid.NewGuid().ToString("N"), ["platforms"] = new JArray() };
                    accounts[email] = account;
                    Save(accounts);
                    r.Json(new { message = "Registered.", apikey = (string)account["apikey"] });
                }
                else if (r.Path == "login" && r.Method == "POST")
                {
                    if (account == null || (string)account["password"] != Hash((string)body["password"])) { r.Json(new { message = "Wrong email or password." }, 401); return; }
                    r.Json(new { message = "Logged in.", apikey = (string)account["apikey"] });
                }
                else if (account == null) r.Json(new { message = "Unknown API key." }, 401);
                else if (r.Path == "platforms" && r.Method == "GET") r.Json(new { platforms = account["platforms"] });
                else if (r.Path == "platforms" && r.Method == "POST")
                {
                    var platforms = (JArray)account["platforms"];
                    if (platforms.Any(p => (string)p["guid"] == (string)body["guid"])) { r.Json(new { message = "Platform " + body["guid"] + " already exists." }, 409); return; }
                    platforms.Add(body);
                    Save(accounts);
                    r.Json(new { message = "Added." }, 201);
                }
                else if (r.Path.StartsWith("platforms/") && r.Method == "PUT")
                {
                    // The update carries the USN it was based on; the stored copy then gets the next USN.
                    var stored = ((JArray)account["platforms"]).FirstOrDefault(p => (string)p["guid"] == r.Path.Substring(10));
                    if (stored == null) { r.Json(new { message = "Platform " + r.Path.Substring(10) + " not found." }, 404); return; }
                    if ((int)stored["usn"] != (int)body["usn"]) { r.Json(new { message = "Conflict: the cloud platform is at USN " + stored["usn"] + "." }, 409); return; }
                    body["usn"] = (int)stored["usn"] + 1;
                    stored.Replace(body);
                    Save(accounts);
                    r.Json(new { message = "Updated." });
                }
                else r.Json(new { message = "No such call." }, 404);
            }
        }

        static void Save(JObject accounts)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(File_));
            File.WriteAllText(File_, accounts.ToString());
        }
    }
}
