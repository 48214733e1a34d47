// Stand-in for DevExpress XPO: deleting a collection of objects at once (009's indexer deletes the empty
// contacts it finds after indexing); a view takes the designer's BeginInit/EndInit (011's resource planning).
namespace DevExpress.Xpo
{
    using System.Collections;
    using System.ComponentModel;

    public partial class Session
    {
        public void Delete(ICollection objects)
        {
            foreach (object theObject in objects) Delete(theObject);
        }
    }

    public partial class XPView : ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}
