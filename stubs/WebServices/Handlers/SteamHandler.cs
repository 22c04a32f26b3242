// Stand-in for Steam Community profile games lists (/steam/id/<name>/games?xml=1, /steam/profiles/<id64>/games?xml=1).
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace WebServices
{
    class SteamHandler : Handler
    {
        public override string Prefix => "steam";

        public override void Handle(Req r)
        {
            var m = Regex.Match(r.Path, @"^(id|profiles)/([^/]+)/games/?$");
            if (!m.Success || r.Query["xml"] != "1") { r.Text("Not found", 404); return; }
            string field = m.Groups[1].Value == "id" ? "customUrl" : "id64";
            var p = Data("steam.json")["profiles"].FirstOrDefault(x => string.Equals((string)x[field], m.Groups[2].Value, System.StringComparison.OrdinalIgnoreCase));

            // Each game gets only appID, name and hoursOnRecord here, while Steam's own list also
            // carries fields such as logo and storeLink.
            XElement root;
            if (p == null)
                root = new XElement("response", new XElement("error", new XCData("The specified profile could not be found.")));
            else if ((bool)p["private"])
                root = new XElement("gamesList", new XElement("error", new XCData("This profile is private.")));
            else
                root = new XElement("gamesList",
                    new XElement("steamID64", (string)p["id64"]),
                    new XElement("steamID", new XCData((string)p["name"])),
                    new XElement("games", p["games"].Select(g => new XElement("game",
                        new XElement("appID", (int)g["appID"]),
                        new XElement("name", new XCData((string)g["name"])),
                        g["hoursOnRecord"] == null ? null : new XElement("hoursOnRecord", (string)g["hoursOnRecord"])))));
            r.Text(new XDeclaration("1.0", "UTF-8", "yes") + "\n" + root, 200, "text/xml; charset=utf-8");
        }
    }
}
