// Stand-in for the updates server (/updates/): version.txt, whatsnew.rtf, download/<installer> and the private-build code check checkhash.php.
using System.Linq;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class UpdatesHandler : Handler
    {
        public override string Prefix => "updates";

        public override void Handle(Req r)
        {
            var data = Data("updates.json");
            string id = r.Query["id"] ?? "";
            bool codeOk = data["privateBuildCodes"].Any(c => (string)c["id"] == id && (string)c["hash"] == r.Query["hash"]);
            var product = data["products"][id] as JObject;
            // Betas only for a valid private-build code; otherwise the stable release.
            var release = product?[r.Query["channel"] == "beta" && codeOk ? "beta" : "stable"] ?? product?["stable"];
            switch (r.Path)
            {
                case "checkhash.php":
                    r.Text(codeOk ? "1" : "0");
                    break;
                case "version.txt":
                    if (release == null) r.Text("Unknown product", 404);
                    else r.Text("version=" + release["version"] + "\nbeta=" + (release == product["beta"] ? "true" : "false") + "\ninstaller=" + release["installer"] + "\n");
                    break;
                case "whatsnew.rtf":
                    var notes = product?.Properties().Select(p => p.Value).FirstOrDefault(v => (string)v["version"] == r.Query["version"]);
                    r.Text((string)notes?["notes"] ?? "", 200, "application/rtf");
                    break;
                default:
                    string file = r.Path.StartsWith("download/") ? r.Path.Substring(9) : null;
                    var owner = ((JObject)data["products"]).Properties().SelectMany(p => ((JObject)p.Value).Properties()).FirstOrDefault(v => (string)v.Value["installer"] == file);
                    if (owner == null) r.Text("Not found", 404);
                    else r.Send(System.Text.Encoding.ASCII.GetBytes("Stand-in installer " + file + " " + owner.Value["version"] + "\n"), "application/octet-stream");
                    break;
            }
        }
    }
}
