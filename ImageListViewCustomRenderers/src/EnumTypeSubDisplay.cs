namespace ImageListView.CustomRenderers
{
    /// <summary>What the line under a thumbnail's title shows.</summary>
    public enum EnumTypeSubDisplay
    {
        None,
        PlayTime,
        PriorityAndPrice
    }
}
