namespace CollectionXT.Parsers.Providers
{
    /// <summary>Stored as Integer in the settings: keep the values.</summary>
    public enum GameProviders
    {
        None = 0,
        TheGamesDB = 1,
        GiantBomb = 2,
        IGDB = 3,
        Steam = 4,
    }
}
