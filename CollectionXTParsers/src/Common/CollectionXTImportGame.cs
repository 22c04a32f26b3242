using CollectionXT.Parsers.Steam;
using XboxAPIClient.Models.V2;

namespace CollectionXT.Parsers.Common
{
    /// <summary>A game found on a store account, to add to or update in the collection.</summary>
    public partial class CollectionXTImportGame
    {
        public string Name { get; set; }
        /// <summary>The store's own record (SteamGame, XboxOneTitle).</summary>
        public object Game { get; set; }
        /// <summary>The program's EditAddType (ADD 0, EDIT 1); this library cannot reference it.</summary>
        public int importType { get; set; }

        public static implicit operator CollectionXTImportGame(SteamGame g) =>
            new CollectionXTImportGame { Name = g.Name, Game = g };

        public static implicit operator CollectionXTImportGame(XboxOneTitle t) =>
            new CollectionXTImportGame { Name = t.name, Game = t };
    }
}
