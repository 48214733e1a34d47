// Stand-in for the Microsoft Graph v4 client (Microsoft.Graph 4.x): the request builders the project calls,
// sending real HTTP requests with JSON bodies to the base URL it is given.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Newtonsoft.Json.Serialization;

namespace Microsoft.Graph
{
    public interface IAuthenticationProvider
    {
        Task AuthenticateRequestAsync(HttpRequestMessage request);
    }

    public class GraphServiceClient
    {
        internal static readonly HttpClient Http = new HttpClient();

        public GraphServiceClient(IAuthenticationProvider authenticationProvider)
            : this("https://graph.microsoft.com/v1.0", authenticationProvider) { }

        public GraphServiceClient(string baseUrl, IAuthenticationProvider authenticationProvider)
        {
            BaseUrl = baseUrl.TrimEnd('/');
            AuthenticationProvider = authenticationProvider;
        }

        public string BaseUrl { get; }
        public IAuthenticationProvider AuthenticationProvider { get; }

        public Indexed<DriveRequestBuilder> Drives => new Indexed<DriveRequestBuilder>(id => new DriveRequestBuilder(this, BaseUrl + "/drives/" + id));
        public Indexed<SiteRequestBuilder> Sites => new Indexed<SiteRequestBuilder>(id => new SiteRequestBuilder(this, BaseUrl + "/sites/" + id));
        public UserRequestBuilder Me => new UserRequestBuilder(this, BaseUrl + "/me");
    }

    /// <summary>A collection that is only indexed by id, as in client.Drives[id].</summary>
    public class Indexed<T>
    {
        readonly Func<string, T> create;
        internal Indexed(Func<string, T> create) { this.create = create; }
        /// <summary>
        /// Only indexing by id is offered, with no Request() on the collection itself, whereas the
        /// Graph client's Drives and Sites collections can also be requested as a whole.
        /// </summary>
        public T this[string id] => create(id);
    }

    public class RequestBuilder<T>
    {
        internal readonly GraphServiceClient Client;
        internal readonly string Url;
        internal readonly object Body;
        internal RequestBuilder(GraphServiceClient client, string url, object body = null) { Client = client; Url = url; Body = body; }
        /// <summary>
        /// Takes no query options, whereas the Graph client's Request accepts options and its
        /// request objects add Select, Filter, Top and the like.
        /// </summary>
        public GraphRequest<T> Request() => new GraphRequest<T>(Client, Url, Body);
    }

    public class SiteRequestBuilder : RequestBuilder<BaseItem>
    {
        internal SiteRequestBuilder(GraphServiceClient client, string url) : base(client, url) { }
        public RequestBuilder<ISiteDrivesCollectionPage> Drives => new RequestBuilder<ISiteDrivesCollectionPage>(Client, Url + "/drives");
        public DriveRequestBuilder Drive => new DriveRequestBuilder(Client, Url + "/drive");
    }

    public class UserRequestBuilder : RequestBuilder<Identity>
    {
        internal UserRequestBuilder(GraphServiceClient client, string url) : base(client, url) { }
        public DriveRequestBuilder Drive => new DriveRequestBuilder(Client, Url + "/drive");
    }

    public class DriveRequestBuilder : RequestBuilder<Drive>
    {
        internal DriveRequestBuilder(GraphServiceClient client, string url) : base(client, url) { }
        public DriveItemRequestBuilder Root => new DriveItemRequestBuilder(Client, Url + "/root");
        public Indexed<DriveItemRequestBuilder> Items => new Indexed<DriveItemRequestBuilder>(id => new DriveItemRequestBuilder(Client, Url + "/items/" + id));
    }

    public class DriveItemRequestBuilder : RequestBuilder<DriveItem>
    {
        internal DriveItemRequestBuilder(GraphServiceClient client, string url) : base(client, url) { }

        /// <summary>The item at a path below this one: ".../root:/a/b.txt:".</summary>
        public DriveItemRequestBuilder ItemWithPath(string path) =>
            new DriveItemRequestBuilder(Client, Url + ":/" + string.Join("/", path.Trim('/').Split('/').Select(Uri.EscapeDataString)) + ":");

        public RequestBuilder<IDriveItemChildrenCollectionPage> Children => new RequestBuilder<IDriveItemChildrenCollectionPage>(Client, Url + "/children");
        public RequestBuilder<Stream> Content => new RequestBuilder<Stream>(Client, Url + "/content");
        public RequestBuilder<Permission> CreateLink(string type, string scope = null, IEnumerable<DriveRecipient> recipients = null) =>
            new RequestBuilder<Permission>(Client, Url + "/createLink", new { type, scope, recipients });
        public PermissionsRequestBuilder Permissions => new PermissionsRequestBuilder(Client, Url + "/permissions");
        public RequestBuilder<DriveItem> Checkin(string comment = null) => new RequestBuilder<DriveItem>(Client, Url + "/checkin", new { comment });
        public RequestBuilder<DriveItem> Checkout() => new RequestBuilder<DriveItem>(Client, Url + "/checkout", new { });
        public RequestBuilder<IDriveItemSearchCollectionPage> Search(string q) =>
            new RequestBuilder<IDriveItemSearchCollectionPage>(Client, Url + "/search(q='" + Uri.EscapeDataString(q.Replace("'", "''")) + "')");
    }

    public class PermissionsRequestBuilder : RequestBuilder<IDriveItemPermissionsCollectionPage>
    {
        internal PermissionsRequestBuilder(GraphServiceClient client, string url) : base(client, url) { }
        public RequestBuilder<Permission> this[string id] => new RequestBuilder<Permission>(Client, Url + "/" + id);
    }

    /// <summary>One request: GET, POST, PATCH (Update), DELETE, POST to a collection (Add) or PUT of content.</summary>
    public class GraphRequest<T>
    {
        static readonly JsonSerializerSettings Json = new JsonSerializerSettings
        {
            ContractResolver = new CamelCasePropertyNamesContractResolver(),
            NullValueHandling = NullValueHandling.Ignore
        };
        static readonly Dictionary<Type, Type> Pages = new Dictionary<Type, Type>
        {
            { typeof(ISiteDrivesCollectionPage), typeof(SiteDrivesCollectionPage) },
            { typeof(IDriveItemChildrenCollectionPage), typeof(DriveItemChildrenCollectionPage) },
            { typeof(IDriveItemSearchCollectionPage), typeof(DriveItemSearchCollectionPage) },
            { typeof(IDriveItemPermissionsCollectionPage), typeof(DriveItemPermissionsCollectionPage) },
        };

        readonly GraphServiceClient client;
        readonly string url;
        readonly object body;

        internal GraphRequest(GraphServiceClient client, string url, object body) { this.client = client; this.url = url; this.body = body; }

        public Task<T> GetAsync(CancellationToken cancellationToken = default) => SendAsync<T>(HttpMethod.Get, null, cancellationToken);
        public Task<T> PostAsync(CancellationToken cancellationToken = default) => SendAsync<T>(HttpMethod.Post, JsonBody(body ?? new { }), cancellationToken);
        public Task<T> UpdateAsync(T item, CancellationToken cancellationToken = default) => SendAsync<T>(new HttpMethod("PATCH"), JsonBody(item), cancellationToken);
        public Task DeleteAsync(CancellationToken cancellationToken = default) => SendAsync<object>(HttpMethod.Delete, null, cancellationToken);
        public Task<DriveItem> AddAsync(DriveItem item, CancellationToken cancellationToken = default) => SendAsync<DriveItem>(HttpMethod.Post, JsonBody(item), cancellationToken);
        public Task<TItem> PutAsync<TItem>(Stream content, CancellationToken cancellationToken = default) => SendAsync<TItem>(HttpMethod.Put, new StreamContent(content), cancellationToken);

        static HttpContent JsonBody(object value) =>
            new StringContent(JsonConvert.SerializeObject(value, Json), Encoding.UTF8, "application/json");

        async Task<TResult> SendAsync<TResult>(HttpMethod method, HttpContent content, CancellationToken cancellationToken)
        {
            using (var request = new HttpRequestMessage(method, url) { Content = content })
            {
                await client.AuthenticationProvider.AuthenticateRequestAsync(request);
                // The request is sent once on the shared HttpClient, so throttled or unavailable
                // responses are not retried, unlike the Graph client, whose default retry handler
                // resends them.
                using (var response = await GraphServiceClient.Http.SendAsync(request, cancellationToken))
                {
                    if (typeof(TResult) == typeof(Stream) && response.IsSuccessStatusCode)
                        return (TResult)(object)new MemoryStream(await response.Content.ReadAsByteArrayAsync());
                    string text = response.Content == null ? "" : await response.Content.ReadAsStringAsync();
                    if (!response.IsSuccessStatusCode)
                    {
                        var error = JObject.Parse(text.Length > 0 ? text : "{}")["error"]?.ToObject<Error>() ?? new Error { Code = "generalException", Message = response.ReasonPhrase };
                        throw new ServiceException(error, response.StatusCode);
                    }
                    if (text.Length == 0 || typeof(TResult) == typeof(object)) return default(TResult);
                    if (Pages.TryGetValue(typeof(TResult), out var pageType))
                    {
                        var json = JObject.Parse(text);
                        var page = json["value"].ToObject(pageType, JsonSerializer.Create(Json));
                        if (page is DriveItemChildrenCollectionPage children && json["@odata.nextLink"] != null)
                            children.NextPageRequest = new GraphRequest<IDriveItemChildrenCollectionPage>(client, (string)json["@odata.nextLink"], null);
                        return (TResult)page;
                    }
                    return JsonConvert.DeserializeObject<TResult>(text, Json);
                }
            }
        }
    }
}
