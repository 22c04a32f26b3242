// Stand-in for XboxAPIClient (not served): asks the web service at the appSetting XboxApiUrl for <xuid>/xboxonegames and <xuid>/game-stats/<titleId>, with the key in the X-Auth header.
using System.Collections.Generic;
using System.Configuration;
using System.Net.Http;
using System.Threading.Tasks;
using Newtonsoft.Json;
using XboxAPIClient.Models.V2;

namespace XboxAPIClient
{
    public partial class XboxAPI
    {
        private readonly HttpClient client = new HttpClient();

        public XboxAPI(string apiKey)
        {
            client.DefaultRequestHeaders.Add("X-Auth", apiKey);
        }

        private async Task<T> Get<T>(string path)
        {
            var response = await client.GetAsync(ConfigurationManager.AppSettings["XboxApiUrl"] + path).ConfigureAwait(false);
            response.EnsureSuccessStatusCode();
            return JsonConvert.DeserializeObject<T>(await response.Content.ReadAsStringAsync().ConfigureAwait(false));
        }

        public Task<XboxOneGames> XboxOneGames(string xuid) => Get<XboxOneGames>(xuid + "/xboxonegames");

        public Task<GameStats> GameStats(string xuid, string titleId) => Get<GameStats>(xuid + "/game-stats/" + titleId);
    }
}

namespace XboxAPIClient.Models.V2
{
    public partial class XboxOneGames
    {
        public List<XboxOneTitle> titles { get; set; }
    }

    public partial class XboxOneTitle
    {
        public long titleId { get; set; }
        public string name { get; set; }
    }

    public partial class GameStats
    {
        public List<GameStatList> statlistscollection { get; set; }
    }

    public partial class GameStatList
    {
        public List<GameStat> stats { get; set; }
    }

    public partial class GameStat
    {
        public string name { get; set; }
        public string value { get; set; }
    }
}
