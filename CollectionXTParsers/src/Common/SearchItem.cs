namespace CollectionXT.Parsers.Common
{
    /// <summary>One hit of a provider search: a game on one platform.</summary>
    public class SearchItem
    {
        public string Id { get; set; }
        public string Name { get; set; }
        public string Platform { get; set; }
        public string PlatformID { get; set; }
    }
}
