namespace Elledex.Core
{
    /// <summary>Where an address lies, and the address as the geocoder found it.</summary>
    public class Coordinates
    {
        public DevExpress.XtraMap.GeoPoint GeoData { get; set; }
        public string DisplayText { get; set; }
    }
}
