// Stand-in for SharePoint Online as Microsoft Graph serves it: an HTTP server on 127.0.0.1 over a local folder.
// The folder holds <root>/sites/<site>/<library>/... (or personal/<name>/<library>); each library is a drive.
// It answers the Graph endpoints the project calls: site drives, drives, items by id or path, children,
// search, content down and up, createLink, permissions, rename/move (PATCH), delete, checkin and checkout.
// Start: SharePointStandIn.exe <folder> <port>; the Graph base URL is then http://127.0.0.1:<port>/v1.0
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace SharePointStandIn
{
    class Program
    {
        static string root;
        // Sharing links and check-outs last as long as the server runs; keyed by the item's full path.
        static readonly Dictionary<string, List<JObject>> permissions = new Dictionary<string, List<JObject>>(StringComparer.OrdinalIgnoreCase);
        static readonly HashSet<string> checkedOut = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        static void Main(string[] args)
        {
            root = Path.GetFullPath(args[0]);
            var listener = new HttpListener();
            listener.Prefixes.Add($"http://127.0.0.1:{args[1]}/");
            listener.Start();
            Console.WriteLine($"http://127.0.0.1:{args[1]}/v1.0 serves {root}");
            while (true)
            {
                var context = listener.GetContext();
                try { Handle(context); }
                catch (GraphException e) { Send(context, e.Status, Error(e.Code, e.Message)); }
                catch (Exception e) { Send(context, 500, Error("generalException", e.Message)); }
                Console.WriteLine($"{context.Request.HttpMethod} {context.Request.RawUrl} -> {context.Response.StatusCode}");
            }
        }

        class GraphException : Exception
        {
            public readonly int Status; public readonly string Code;
            public GraphException(int status, string code, string message) : base(message) { Status = status; Code = code; }
        }

        class Drive { public string Host, Site, Library; public string Folder => Path.Combine(root, Site, Library); }

        // Ids are the paths in base64url; the root folder of a drive is "root".
        static string Id(string text) => text.Length == 0 ? "root" : Convert.ToBase64String(Encoding.UTF8.GetBytes(text)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        /// <summary>
        /// An id is the item's path, so after a rename or move by PATCH the old id finds nothing,
        /// unlike Graph, where a driveItem keeps its id.
        /// </summary>
        static string FromId(string id)
        {
            if (id == "root") return "";
            id = id.Replace('-', '+').Replace('_', '/');
            return Encoding.UTF8.GetString(Convert.FromBase64String(id.PadRight(id.Length + (4 - id.Length % 4) % 4, '=')));
        }
        static string DriveId(Drive d) => Id(d.Host + "|" + d.Site + "|" + d.Library);
        static Drive DriveFromId(string id)
        {
            var parts = FromId(id).Split('|');
            var d = new Drive { Host = parts[0], Site = parts[1], Library = parts[2] };
            if (!Directory.Exists(d.Folder)) throw new GraphException(404, "itemNotFound", "The drive does not exist.");
            return d;
        }

        static JObject Error(string code, string message) => new JObject { ["error"] = new JObject { ["code"] = code, ["message"] = message } };

        static void Send(HttpListenerContext context, int status, JToken body = null, byte[] bytes = null)
        {
            context.Response.StatusCode = status;
            if (body != null) { bytes = Encoding.UTF8.GetBytes(body.ToString()); context.Response.ContentType = "application/json"; }
            if (bytes != null) context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        static void Handle(HttpListenerContext context)
        {
            var request = context.Request;
            // Only the shape of the header is checked: any token after "Bearer " is accepted,
            // unlike Graph, which validates the token.
            if (!(request.Headers["Authorization"] ?? "").StartsWith("Bearer ") || request.Headers["Authorization"].Length < 8)
                throw new GraphException(401, "InvalidAuthenticationToken", "Access token is empty.");
            string path = Uri.UnescapeDataString(request.RawUrl.Split('?')[0]);
            if (!path.StartsWith("/v1.0/")) throw new GraphException(400, "invalidRequest", "Unknown version.");
            path = path.Substring("/v1.0".Length);
            string method = request.HttpMethod;
            JObject body = null;
            byte[] content = null;
            if (method == "POST" || method == "PATCH" || method == "PUT")
            {
                using (var ms = new MemoryStream()) { request.InputStream.CopyTo(ms); content = ms.ToArray(); }
                if (method != "PUT" && content.Length > 0) body = JObject.Parse(Encoding.UTF8.GetString(content));
            }

            // /sites/{host}:/{sites|personal}/{site}:/drives  and  .../drive
            var site = System.Text.RegularExpressions.Regex.Match(path, @"^/sites/(?<host>[^:/]+):/(?<kind>sites|personal)/(?<site>[^:/]+):/(?<what>drives?)$");
            if (site.Success)
            {
                string siteFolder = Path.Combine(site.Groups["kind"].Value, site.Groups["site"].Value);
                if (!Directory.Exists(Path.Combine(root, siteFolder))) throw new GraphException(404, "itemNotFound", "The site does not exist.");
                var drives = Directory.GetDirectories(Path.Combine(root, siteFolder)).OrderBy(f => f)
                    .Select(f => new Drive { Host = site.Groups["host"].Value, Site = siteFolder, Library = Path.GetFileName(f) }).ToList();
                // The singular .../drive route returns the first library in name order, not the
                // site's default document library as Graph does.
                if (site.Groups["what"].Value == "drives") Send(context, 200, new JObject { ["value"] = new JArray(drives.Select(DriveJson)) });
                else if (drives.Count == 0) throw new GraphException(404, "itemNotFound", "The site has no library.");
                else Send(context, 200, DriveJson(drives[0]));
                return;
            }
            if (path == "/me/drive") throw new GraphException(404, "itemNotFound", "No OneDrive for this user.");
            if (!path.StartsWith("/drives/")) throw new GraphException(400, "invalidRequest", "Unknown resource " + path);

            string rest = path.Substring("/drives/".Length);
            int slash = rest.IndexOf('/');
            var drive = DriveFromId(slash < 0 ? rest : rest.Substring(0, slash));
            if (slash < 0) { Send(context, 200, DriveJson(drive)); return; }
            rest = rest.Substring(slash + 1);

            string itemPath;   // relative to the drive, "" for its root
            if (rest.StartsWith("root:"))
            {
                int end = rest.IndexOf(':', 5);
                itemPath = rest.Substring(5, end - 5).Trim('/');
                rest = rest.Substring(end + 1).TrimStart('/');
            }
            else if (rest.StartsWith("root"))
            {
                itemPath = "";
                rest = rest.Substring(4).TrimStart('/');
            }
            else if (rest.StartsWith("items/"))
            {
                rest = rest.Substring(6);
                slash = rest.IndexOf('/');
                itemPath = FromId(slash < 0 ? rest : rest.Substring(0, slash));
                rest = slash < 0 ? "" : rest.Substring(slash + 1);
            }
            else throw new GraphException(400, "invalidRequest", "Unknown resource " + path);

            string full = Path.Combine(drive.Folder, itemPath.Replace('/', Path.DirectorySeparatorChar));
            bool exists = File.Exists(full) || Directory.Exists(full);
            if (!exists && !(method == "PUT" && rest == "content"))
                throw new GraphException(404, "itemNotFound", "The resource could not be found.");

            if (rest == "" && method == "GET") Send(context, 200, ItemJson(drive, itemPath));
            else if (rest == "" && method == "DELETE")
            {
                // The item is removed permanently, not sent to the site's recycle bin as
                // SharePoint does.
                if (Directory.Exists(full)) Directory.Delete(full, true); else File.Delete(full);
                Send(context, 204);
            }
            else if (rest == "" && method == "PATCH")
            {
                string parent = body["parentReference"]?["id"] != null ? FromId((string)body["parentReference"]["id"]) : Parent(itemPath);
                string target = (parent + "/" + ((string)body["name"] ?? Name(itemPath))).Trim('/');
                string targetFull = Path.Combine(drive.Folder, target.Replace('/', Path.DirectorySeparatorChar));
                if (!string.Equals(targetFull, full) && (File.Exists(targetFull) || Directory.Exists(targetFull)))
                    throw new GraphException(409, "nameAlreadyExists", "An item with the same name already exists.");
                if (Directory.Exists(full)) Directory.Move(full, targetFull); else File.Move(full, targetFull);
                Send(context, 200, ItemJson(drive, target));
            }
            else if (rest == "children" && method == "GET")
                Send(context, 200, new JObject { ["value"] = new JArray(Directory.GetFileSystemEntries(full).OrderBy(e => e).Select(e => ItemJson(drive, (itemPath + "/" + Path.GetFileName(e)).Trim('/')))) });
            else if (rest == "children" && method == "POST")
            {
                string child = (itemPath + "/" + (string)body["name"]).Trim('/');
                string childFull = Path.Combine(full, (string)body["name"]);
                if (File.Exists(childFull) || Directory.Exists(childFull)) throw new GraphException(409, "nameAlreadyExists", "An item with the same name already exists.");
                // This always makes a folder and ignores any conflictBehavior in the body; an
                // existing name always gives 409.
                Directory.CreateDirectory(childFull);
                Send(context, 201, ItemJson(drive, child));
            }
            else if (rest == "content" && method == "GET")
            {
                if (!File.Exists(full)) throw new GraphException(400, "invalidRequest", "A folder has no content.");
                // The bytes are sent in this response, where Graph answers with a 302 redirect to
                // a download URL.
                Send(context, 200, null, File.ReadAllBytes(full));
            }
            else if (rest == "content" && method == "PUT")
            {
                if (checkedOut.Contains(full)) throw new GraphException(423, "notAllowed", "The file is checked out.");
                Directory.CreateDirectory(Path.GetDirectoryName(full));
                File.WriteAllBytes(full, content);
                Send(context, exists ? 200 : 201, ItemJson(drive, itemPath));
            }
            else if (rest.StartsWith("search(q='") && method == "GET")
            {
                string q = rest.Substring(10, rest.Length - 12).Replace("''", "'");
                // Only item names are matched, not file contents or other metadata as in Graph
                // search, and all hits come back in one page with no paging link.
                var hits = Directory.GetFileSystemEntries(full, "*", SearchOption.AllDirectories)
                    .Where(e => Path.GetFileName(e).IndexOf(q, StringComparison.OrdinalIgnoreCase) >= 0).OrderBy(e => e)
                    .Select(e => ItemJson(drive, e.Substring(drive.Folder.Length).Replace(Path.DirectorySeparatorChar, '/').Trim('/')));
                Send(context, 200, new JObject { ["value"] = new JArray(hits) });
            }
            else if (rest == "createLink" && method == "POST")
            {
                string type = (string)body["type"], scope = (string)body["scope"] ?? "anonymous";
                if (type != "view" && type != "edit") throw new GraphException(400, "invalidRequest", "Unknown link type " + type);
                string id = Guid.NewGuid().ToString("N");
                var permission = new JObject
                {
                    ["id"] = id,
                    ["roles"] = new JArray(type == "edit" ? "write" : "read"),
                    ["link"] = new JObject { ["type"] = type, ["scope"] = scope, ["webUrl"] = $"https://{drive.Host}/:f:/{drive.Site}/{id}" },
                };
                string email = (string)body["recipients"]?.FirstOrDefault()?["email"];
                if (!string.IsNullOrEmpty(email)) permission["grantedTo"] = new JObject { ["user"] = new JObject { ["displayName"] = email } };
                // Links live in memory under the item's full path, so they are lost on restart and
                // do not follow the item when PATCH renames or moves it.
                if (!permissions.TryGetValue(full, out var list)) permissions[full] = list = new List<JObject>();
                list.Add(permission);
                Send(context, 201, permission);
            }
            else if (rest == "permissions" && method == "GET")
                Send(context, 200, new JObject { ["value"] = new JArray(permissions.TryGetValue(full, out var list) ? list : new List<JObject>()) });
            else if (rest.StartsWith("permissions/") && method == "DELETE")
            {
                string id = rest.Substring("permissions/".Length);
                if (!permissions.TryGetValue(full, out var list) || list.RemoveAll(p => (string)p["id"] == id) == 0)
                    throw new GraphException(404, "itemNotFound", "The permission does not exist.");
                Send(context, 204);
            }
            else if (rest == "checkout" && method == "POST")
            {
                if (!File.Exists(full)) throw new GraphException(400, "invalidRequest", "Only files can be checked out.");
                if (!checkedOut.Add(full)) throw new GraphException(423, "notAllowed", "The file is already checked out.");
                Send(context, 204);
            }
            else if (rest == "checkin" && method == "POST")
            {
                // Any checkin body, such as a comment, is ignored.
                if (!checkedOut.Remove(full)) throw new GraphException(400, "invalidRequest", "The file is not checked out.");
                Send(context, 204);
            }
            else throw new GraphException(405, "invalidRequest", method + " is not supported on " + path);
        }

        static string Parent(string itemPath) => itemPath.Contains("/") ? itemPath.Substring(0, itemPath.LastIndexOf('/')) : "";
        static string Name(string itemPath) => itemPath.Substring(itemPath.LastIndexOf('/') + 1);
        static string WebUrl(Drive d, string itemPath) => $"https://{d.Host}/{d.Site.Replace('\\', '/')}/{Uri.EscapeDataString(d.Library)}" + (itemPath.Length > 0 ? "/" + string.Join("/", itemPath.Split('/').Select(Uri.EscapeDataString)) : "");

        static JObject DriveJson(Drive d) => new JObject
        {
            ["id"] = DriveId(d), ["name"] = d.Library, ["driveType"] = "documentLibrary", ["webUrl"] = WebUrl(d, "")
        };

        static JObject ItemJson(Drive d, string itemPath)
        {
            string full = Path.Combine(d.Folder, itemPath.Replace('/', Path.DirectorySeparatorChar));
            bool isFolder = Directory.Exists(full);
            FileSystemInfo info = isFolder ? (FileSystemInfo)new DirectoryInfo(full) : new FileInfo(full);
            // Creator and last editor are always the user running the server, whoever made the
            // change.
            var user = new JObject { ["user"] = new JObject { ["displayName"] = Environment.UserName } };
            var item = new JObject
            {
                ["id"] = Id(itemPath),
                ["name"] = itemPath.Length == 0 ? "root" : Name(itemPath),
                ["webUrl"] = WebUrl(d, itemPath),
                ["size"] = isFolder ? 0 : ((FileInfo)info).Length,
                ["createdDateTime"] = info.CreationTimeUtc, ["lastModifiedDateTime"] = info.LastWriteTimeUtc,
                ["createdBy"] = user, ["lastModifiedBy"] = user,
            };
            if (itemPath.Length > 0) item["parentReference"] = new JObject { ["driveId"] = DriveId(d), ["id"] = Id(Parent(itemPath)), ["path"] = $"/drives/{DriveId(d)}/root:" + (Parent(itemPath).Length > 0 ? "/" + Parent(itemPath) : "") };
            if (isFolder) item["folder"] = new JObject { ["childCount"] = Directory.GetFileSystemEntries(full).Length };
            else item["publication"] = new JObject { ["level"] = checkedOut.Contains(full) ? "checkout" : "published" };
            return item;
        }
    }
}
