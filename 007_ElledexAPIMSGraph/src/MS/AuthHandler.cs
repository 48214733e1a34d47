/*
 * Builds the Graph client with MSAL user sign-in and keeps the user's tokens in an encrypted file
 * between runs. GraphClientFactory creates the public client application, hooks the file cache
 * into its user token cache, and wraps it in MsalAuthenticationProvider, which the
 * GraphServiceClient uses to set the Authorization header. Tokens are first taken silently from
 * the cache. Only when MSAL requires interaction is the main window brought forward for the
 * sign-in prompt, and it is minimized again afterwards. AuthHandler is a message handler that
 * applies the same provider to requests sent through it.
 */
using Elledex.Common.Extensions;
using Microsoft.Graph;
using Microsoft.Identity.Client;
using System;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Security.Cryptography;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Elledex.API.MSGraph.MS
{
    public class AuthHandler : DelegatingHandler
    {
        private IAuthenticationProvider _authenticationProvider;

        public AuthHandler(IAuthenticationProvider authenticationProvider, HttpMessageHandler innerHandler)
            : base(innerHandler)
        {
            this.InnerHandler = innerHandler;
            this._authenticationProvider = authenticationProvider;
        }

        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, System.Threading.CancellationToken cancellationToken = default)
        {
            // Authenticates before passing the request on, so every request through this handler
            // carries a freshly obtained Authorization header.
            await _authenticationProvider.AuthenticateRequestAsync(request);
            return await base.SendAsync(request, cancellationToken);
        }
    }

    public static class GraphClientFactory
    {
        /// <summary>
        /// Each call builds a new client application and provider. They all share the token cache
        /// file through TokenCacheHelper.
        /// </summary>
        public static GraphServiceClient GetGraphServiceClient(ConfigMSGraph config)
        {
            return new GraphServiceClient(config.GraphBaseUrl, CreateAuthorizationProvider(config));
        }

        private static IAuthenticationProvider CreateAuthorizationProvider(ConfigMSGraph config)
        {
            // The authority is validated (second argument true), and the default redirect URI for
            // a public client is used for interactive sign-in.
            var clientApplication = PublicClientApplicationBuilder
                .Create(config.ClientId)
                .WithTenantId(config.TenantId)
                .WithAuthority(config.Authority, true)
                .WithDefaultRedirectUri()
                .Build();

            // Must be hooked up before any token call, so that the first silent attempt can read
            // tokens saved in an earlier run.
            TokenCacheHelper.EnableSerialization(clientApplication.UserTokenCache);

            return new MsalAuthenticationProvider(clientApplication, config.Scopes.ToArray());
        }
    }

    /// <summary>
    /// Implementing IAuthenticationProvider to authenticate client apps with MSAL
    /// </summary>
    public class MsalAuthenticationProvider : IAuthenticationProvider
    {
        private IPublicClientApplication _clientApplication;
        private string[] _scopes;

        /// <summary>
        /// Creates a new MsalAuthenticationProvider
        /// </summary>
        /// <param name="clientApplication">An already configured <see cref="IPublicClientApplication"/></param>
        /// <param name="scopes">Scopes required to access the API, for example, new [] {"user.read"} </param>
        public MsalAuthenticationProvider(IPublicClientApplication clientApplication, string[] scopes)
        {
            _clientApplication = clientApplication;
            _scopes = scopes;
        }

        /// <summary>
        /// Updates an HttpRequestMessage with the appropiate Authorization header
        /// </summary>
        /// <param name="request"></param>
        /// <returns></returns>
        public async Task AuthenticateRequestAsync(HttpRequestMessage request)
        {
            var authResult = await GetAuthenticationAsync();
            request.Headers.Authorization = System.Net.Http.Headers.AuthenticationHeaderValue.Parse(authResult.CreateAuthorizationHeader());
        }

        /// <summary>
        /// Returns an authentication result with an AccessToken for the target API specified in the constructor
        /// </summary>
        /// <returns></returns>
        public async Task<AuthenticationResult> GetAuthenticationAsync()
        {
            AuthenticationResult authResult = null;

            // With no cached account, FirstOrDefault passes null. MSAL then fails the silent call
            // with MsalUiRequiredException, which leads to the interactive path.
            var accounts = await _clientApplication.GetAccountsAsync();

            try
            {
                //First, try to get it from cache
                authResult = await _clientApplication.AcquireTokenSilent(_scopes, accounts.FirstOrDefault()).ExecuteAsync();
            }
            catch (MsalUiRequiredException)
            {
                try
                {

                    // Changes the form on its UI thread through Invoke, and only once its handle
                    // exists. Setting TopMost true and then false brings it to the front without
                    // leaving it always on top.
                    if (Common.MainForm.IsNotNull() && Common.MainForm.IsHandleCreated)
                    {
                        Common.MainForm.Invoke((System.Action)delegate ()
                        {
                            Common.MainForm.ShowInTaskbar = true;
                            Common.MainForm.WindowState = FormWindowState.Normal;
                            Common.MainForm.TopMost = true;
                            Common.MainForm.TopMost = false;
                        });
                    }
                    //If it fails we need to do user interaction PublicClientApplication
                    authResult = await _clientApplication.AcquireTokenInteractive(_scopes).ExecuteAsync(Common.ct1);
                }
                catch (MsalException)
                { throw; }
                finally
                {
                    // Runs whether sign-in succeeded or failed. It returns the form to minimized
                    // and hides it from the taskbar again.
                    if (Common.MainForm.IsNotNull() && Common.MainForm.IsHandleCreated)
                    {
                        Common.MainForm.Invoke((System.Action)delegate ()
                        {
                            Common.MainForm.WindowState = FormWindowState.Minimized;
                            Common.MainForm.TopMost = false;
                            Common.MainForm.ShowInTaskbar = false;
                        });
                    }
                }
            }

            return authResult;
        }
    }

    /// <summary>
    /// Persists the MSAL token cache to a file encrypted with DPAPI for the current Windows user.
    /// FileLock serializes cache-file reads and writes within this process.
    /// </summary>
    internal static class TokenCacheHelper
    {
        /// <summary>
        /// Path to the token cache
        /// </summary>
        public static readonly string CacheFilePath = Elledex.Common.Extensions.Elledex.GetLocalPath(@"API\MSGraph\.cache.bin3");

        private static readonly object FileLock = new object();

        public static void EnableSerialization(ITokenCache tokenCache)
        {
            tokenCache.SetBeforeAccess(BeforeAccessNotification);
            tokenCache.SetAfterAccess(AfterAccessNotification);
        }

        private static void BeforeAccessNotification(TokenCacheNotificationArgs args)
        {
            lock (FileLock)
            {
                try
                {
                    // A missing file passes null, so no stored tokens are loaded.
                    args.TokenCache.DeserializeMsalV3(File.Exists(CacheFilePath)
                        ? ProtectedData.Unprotect(File.ReadAllBytes(CacheFilePath), null, DataProtectionScope.CurrentUser)
                        : null);
                }
                catch (Exception)
                {
                    // A file that cannot be read, decrypted or parsed clears the in-memory cache
                    // and is deleted. The user then signs in again, and a new file is written once
                    // the cache changes.
                    args.TokenCache.DeserializeMsalV3(null, true);
                    try
                    {
                        if (File.Exists(CacheFilePath))
                        {
                            File.Delete(CacheFilePath);
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
        }

        private static void AfterAccessNotification(TokenCacheNotificationArgs args)
        {
            // With an empty cache path nothing is written.
            if (CacheFilePath.IsEmptyOrWhiteSpace())
            {
                return;
            }

            // The file is written only when MSAL reports a change, so plain token reads do not
            // rewrite it.
            if (args.HasStateChanged)
            {
                lock (FileLock)
                {
                    Directory.CreateDirectory(Path.GetDirectoryName(CacheFilePath));
                    if (File.Exists(CacheFilePath))
                    {
                        // The attribute is reset to Normal first, because File.WriteAllBytes fails
                        // on an existing hidden file. The file is hidden again after writing.
                        File.SetAttributes(CacheFilePath, FileAttributes.Normal);
                    }
                    File.WriteAllBytes(CacheFilePath, ProtectedData.Protect(args.TokenCache.SerializeMsalV3(), null, DataProtectionScope.CurrentUser));
                }
                File.SetAttributes(CacheFilePath, FileAttributes.Hidden);
            }
        }
    }
}
