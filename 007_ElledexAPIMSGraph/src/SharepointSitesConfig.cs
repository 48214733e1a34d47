/*
 * Configuration record for one SharePoint site, serialized as XML. DriveId is excluded from
 * serialization, so it must be filled at runtime.
 */
using System.Xml.Serialization;

namespace Elledex.API.MSGraph
{
    public class SharepointSitesConfig
    {
        public string Site;
        public string Root;
        public string Folder;
        public string WebUrl;
        public string Suffix;
        [XmlIgnore] public string DriveId;
        public string SharepointRootOI;
        public string SearchOndriveDoofeAusnahme;
    }
}
