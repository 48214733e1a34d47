// Stand-in for the Microsoft sign-in service (Entra ID), which can't be reached here: it does what a finished
// interactive sign-in leaves behind, an account with an access and a refresh token for the client id, written
// into the MSAL token cache that Elledex.API.MSGraph reads (API\MSGraph\.cache.bin3 in the local folder of
// Outlook Elledex, protected for the current user). MSAL then hands the client the token without a network.
// Start: SignInStandIn.exe <client id> [user name]
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json.Linq;

namespace SignInStandIn
{
    class Program
    {
        const string Environment_ = "login.microsoftonline.com";
        const string Scopes = "files.readwrite.all user.readbasic.all";

        static string Base64Url(string text) => Convert.ToBase64String(Encoding.UTF8.GetBytes(text)).TrimEnd('=').Replace('+', '-').Replace('/', '_');

        static void Main(string[] args)
        {
            string clientId = args[0], user = args.Length > 1 ? args[1] : Environment.UserName + "@example.org";
            string uid = Guid.NewGuid().ToString(), tenant = Guid.NewGuid().ToString(), home = uid + "." + tenant;
            long now = DateTimeOffset.UtcNow.ToUnixTimeSeconds(), expires = now + 365L * 24 * 3600;
            string idToken = Base64Url("{\"alg\":\"none\"}") + "." + Base64Url(new JObject
            {
                ["aud"] = clientId, ["iss"] = $"https://{Environment_}/{tenant}/v2.0", ["oid"] = uid, ["tid"] = tenant,
                ["preferred_username"] = user, ["name"] = user, ["iat"] = now, ["exp"] = expires
            }.ToString()) + ".";
            JObject Credential(string type, string secret, bool withRealm) => new JObject
            {
                ["home_account_id"] = home, ["environment"] = Environment_, ["client_id"] = clientId,
                ["credential_type"] = type, ["secret"] = secret, ["realm"] = withRealm ? tenant : null
            };
            var accessToken = Credential("AccessToken", "standin-" + Guid.NewGuid().ToString("N"), true);
            accessToken["target"] = Scopes;
            accessToken["cached_at"] = now.ToString();
            accessToken["expires_on"] = accessToken["extended_expires_on"] = expires.ToString();
            var refreshToken = Credential("RefreshToken", "standin-refresh-" + Guid.NewGuid().ToString("N"), false);
            refreshToken.Remove("realm");
            var cache = new JObject
            {
                ["Account"] = new JObject { [$"{home}-{Environment_}-{tenant}"] = new JObject
                {
                    ["home_account_id"] = home, ["environment"] = Environment_, ["realm"] = tenant, ["local_account_id"] = uid,
                    ["username"] = user, ["name"] = user, ["authority_type"] = "MSSTS",
                    ["client_info"] = Base64Url(new JObject { ["uid"] = uid, ["utid"] = tenant }.ToString())
                } },
                ["AccessToken"] = new JObject { [$"{home}-{Environment_}-accesstoken-{clientId}-{tenant}-{Scopes}"] = accessToken },
                ["RefreshToken"] = new JObject { [$"{home}-{Environment_}-refreshtoken-{clientId}--"] = refreshToken },
                ["IdToken"] = new JObject { [$"{home}-{Environment_}-idtoken-{clientId}-{tenant}-"] = Credential("IdToken", idToken, true) },
                ["AppMetadata"] = new JObject { [$"appmetadata-{Environment_}-{clientId}"] = new JObject { ["environment"] = Environment_, ["client_id"] = clientId } }
            };
            string cacheFile = Elledex.Common.Extensions.Elledex.GetLocalPath(Path.Combine("API", "MSGraph", ".cache.bin3"));
            if (File.Exists(cacheFile)) File.SetAttributes(cacheFile, FileAttributes.Normal);
            File.WriteAllBytes(cacheFile, ProtectedData.Protect(Encoding.UTF8.GetBytes(cache.ToString()), null, DataProtectionScope.CurrentUser));
            Console.WriteLine($"Signed in {user} for {clientId}: {cacheFile}");
        }
    }
}
