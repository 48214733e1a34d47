// Stand-in for DevExpress XPO: deleting a collection of objects at once (009's indexer deletes the empty
// contacts it finds after indexing).
namespace DevExpress.Xpo
{
    using System.Collections;

    public partial class Session
    {
        public void Delete(ICollection objects)
        {
            foreach (object theObject in objects) Delete(theObject);
        }
    }
}
