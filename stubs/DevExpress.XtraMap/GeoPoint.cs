// Stand-in for DevExpress.XtraMap (DevExpress's map control): only the geographic point 009 passes around.
namespace DevExpress.XtraMap
{
    public class GeoPoint
    {
        public GeoPoint() { }
        public GeoPoint(double latitude, double longitude) { Latitude = latitude; Longitude = longitude; }
        public double Latitude { get; set; }
        public double Longitude { get; set; }
    }
}
