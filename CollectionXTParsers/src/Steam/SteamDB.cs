/*
 * Fetches a Steam Community profile's games list as XML and turns each game element into a
 * SteamGame; the answer is not cached.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Xml.Linq;
using CollectionXT.Parsers.Common;

namespace CollectionXT.Parsers.Steam
{
    /// <summary>Reads the public games list of a Steam Community profile (XML).</summary>
    public class SteamDB
    {
        /// <summary><paramref name="profileId"/> is a 64-bit SteamID or a custom profile name.</summary>
        public async Task<IEnumerable<SteamGame>> GetGamesAsync(string profileId)
        {
            profileId = (profileId ?? "").Trim();
            if (profileId.Length == 0) throw new ArgumentException("No Steam profile given");
            // A 17-digit number is read as a SteamID under profiles/; anything else is taken as a
            // custom name under id/.
            string path = profileId.Length == 17 && profileId.All(char.IsDigit) ? "profiles/" : "id/";
            string xml = await WebHelper.SendAsync(WebHelper.Url("SteamCommunityUrl", path + Uri.EscapeDataString(profileId) + "/games?tab=all&xml=1"), "");
            var doc = XDocument.Parse(xml);
            string error = (string)doc.Root.Element("error");
            // An error element in the answer becomes an exception carrying its text.
            if (error != null) throw new Exception("Steam: " + error);
            // A profile without a games element gives an empty list.
            return doc.Root.Element("games")?.Elements("game").Select(g => new SteamGame
            {
                AppID = (int)g.Element("appID"),
                Name = (string)g.Element("name"),
                hoursOnRecord = (string)g.Element("hoursOnRecord"),
            }).ToList() ?? new List<SteamGame>();
        }
    }
}
