namespace CollectionXT.Parsers.Common
{
    /// <summary>Whether an imported game is new to the collection or updates one in it.</summary>
    public enum EditAddType
    {
        adding = 0,
        updating = 1,
    }
}
