// Stand-in for DevExpress.Xpo, what 013 (Postbuch) relies on: an instant feedback source tells its grid when it
// is refreshed, so that the grid reads the rows again; its rows are the persistent objects themselves, so a
// row's OriginalRow (the object behind the grid's thread-safe row) is the object.
using System;
using System.ComponentModel;

namespace DevExpress.Xpo
{
    public partial class XPInstantFeedbackSource
    {
        /// <summary>Raised by Refresh: the rows are to be read again.</summary>
        public event EventHandler Refreshed;
    }

    public abstract partial class XPBaseObject
    {
        [Browsable(false)]
        public object OriginalRow => this;
    }
}
