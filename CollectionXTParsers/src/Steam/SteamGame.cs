namespace CollectionXT.Parsers.Steam
{
    /// <summary>A game of a Steam profile.</summary>
    public class SteamGame
    {
        public int AppID { get; set; }
        public string Name { get; set; }
        /// <summary>Hours played as Steam writes them ("12.5"), Nothing when never played.</summary>
        public string hoursOnRecord { get; set; }
    }
}
