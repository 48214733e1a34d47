// Stand-in for the Microsoft Graph v4 client (Microsoft.Graph 4.x): the resource types the project reads.
using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Microsoft.Graph
{
    /// <summary>
    /// These types carry only the properties listed, so other JSON fields of a response are
    /// dropped, whereas the Graph models have more properties and keep the rest in AdditionalData.
    /// </summary>
    public class Entity
    {
        public string Id { get; set; }
    }

    public class BaseItem : Entity
    {
        public string Name { get; set; }
        public string WebUrl { get; set; }
        public IdentitySet CreatedBy { get; set; }
        public IdentitySet LastModifiedBy { get; set; }
        public DateTimeOffset? CreatedDateTime { get; set; }
        public DateTimeOffset? LastModifiedDateTime { get; set; }
        public ItemReference ParentReference { get; set; }
    }

    public class DriveItem : BaseItem
    {
        public Folder Folder { get; set; }
        public long? Size { get; set; }
        public PublicationFacet Publication { get; set; }
    }

    public class Drive : BaseItem
    {
        public string DriveType { get; set; }
    }

    public class IdentitySet
    {
        public Identity User { get; set; }
    }

    public class Identity
    {
        public string Id { get; set; }
        public string DisplayName { get; set; }
    }

    public class ItemReference
    {
        public string DriveId { get; set; }
        public string Id { get; set; }
        public string Path { get; set; }
    }

    public class Folder
    {
        public int? ChildCount { get; set; }
    }

    /// <summary>Check-out state of a file: "checkout" while checked out, else "published".</summary>
    public class PublicationFacet
    {
        public string Level { get; set; }
    }

    public class Permission : Entity
    {
        public IEnumerable<string> Roles { get; set; }
        public SharingLink Link { get; set; }
        public IdentitySet GrantedTo { get; set; }
        public DateTimeOffset? ExpirationDateTime { get; set; }
    }

    public class DriveRecipient
    {
        public string Email { get; set; }
    }

    public class SharingLink
    {
        public string Type { get; set; }
        public string Scope { get; set; }
        public string WebUrl { get; set; }
    }

    public class Error
    {
        public string Code { get; set; }
        public string Message { get; set; }
    }

    /// <summary>A failed Graph call; its message reads "Code: ..." and "Message: ..." on two lines.</summary>
    public class ServiceException : Exception
    {
        public ServiceException(Error error, System.Net.HttpStatusCode statusCode)
            : base($"Code: {error?.Code}{Environment.NewLine}Message: {error?.Message}")
        {
            Error = error;
            StatusCode = statusCode;
        }

        [JsonProperty("error")]
        public Error Error { get; }

        public System.Net.HttpStatusCode StatusCode { get; }
    }

    /// <summary>
    /// The drive, search and permission pages have no NextPageRequest in this stub, so only their
    /// first page is reachable, unlike those of the Graph client.
    /// </summary>
    public interface ISiteDrivesCollectionPage : IList<Drive> { }
    public interface IDriveItemChildrenCollectionPage : IList<DriveItem>
    {
        /// <summary>The request for the next page ("@odata.nextLink"), or null on the last page.</summary>
        GraphRequest<IDriveItemChildrenCollectionPage> NextPageRequest { get; }
    }
    public interface IDriveItemSearchCollectionPage : IList<DriveItem> { }
    public interface IDriveItemPermissionsCollectionPage : IList<Permission> { }

    class SiteDrivesCollectionPage : List<Drive>, ISiteDrivesCollectionPage { }
    class DriveItemChildrenCollectionPage : List<DriveItem>, IDriveItemChildrenCollectionPage
    {
        public GraphRequest<IDriveItemChildrenCollectionPage> NextPageRequest { get; internal set; }
    }
    class DriveItemSearchCollectionPage : List<DriveItem>, IDriveItemSearchCollectionPage { }
    class DriveItemPermissionsCollectionPage : List<Permission>, IDriveItemPermissionsCollectionPage { }
}
