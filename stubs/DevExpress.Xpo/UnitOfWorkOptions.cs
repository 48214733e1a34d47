// Stand-in for DevExpress XPO (DevExpress's object store): unit-of-work settings that 011's
// ContactLinkControl sets; kept only, as the store tracks every change of a persistent object.
namespace DevExpress.Xpo
{
    public partial class UnitOfWork
    {
        public bool? IsObjectModifiedOnNonPersistentPropertyChange { get; set; }
        public bool TrackPropertiesModifications { get; set; }
    }
}
