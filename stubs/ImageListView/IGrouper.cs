// Stand-in for the ImageListView grouping types (not served), in the global namespace ImageListView where the program's groupers bind.
namespace ImageListView
{
    public interface IGrouper
    {
        GroupInfo GetGroupInfo(Manina.Windows.Forms.ImageListViewItem item);
    }

    /// <summary>A group's shown name and its place among the groups.</summary>
    public partial class GroupInfo
    {
        public GroupInfo(string name, int order)
        {
            Name = name;
            Order = order;
        }

        public string Name { get; }
        public int Order { get; }
    }
}
