namespace CollectionXT.Parsers.Providers
{
    /// <summary>The program's own credentials at the providers that do not use the user's key.</summary>
    internal static class ProviderKeys
    {
        internal const string TheGamesDBApiKey = "YOUR-THEGAMESDB-API-KEY";
        internal const string TwitchClientId = "YOUR-TWITCH-CLIENT-ID";
        internal const string TwitchClientSecret = "YOUR-TWITCH-CLIENT-SECRET";
    }
}
