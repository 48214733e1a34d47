// Stand-in for DevExpress XPO: the properties a collection offers to a bound view, by name, ';'-separated
// (011's dashboard extensions set them).
namespace DevExpress.Xpo
{
    public partial class XPCollection<T>
    {
        public string DisplayableProperties { get; set; } = "";
    }
}
