/*
 * Holds the Microsoft Graph sign-in settings loaded from the API config file: client ID, tenant,
 * authority template, scopes and endpoint. CheckParameters must run after loading; it rejects
 * blank identity values and settles the scopes.
 */
using Elledex.Common.Extensions;
using System;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Xml;


namespace Elledex.API.MSGraph
{
    public class ConfigMSGraph 
    {
        private string _clientId;
        [DisplayName("Anwendungs-ID")]
        public string ClientId
        {
            get
            {
                return _clientId;
            }
            set { _clientId = value; }
        }

        /// <summary>
        /// "organizations" is the default tenant when the config supplies none.
        /// </summary>
        private string _tenantId = "organizations";

        public string TenantId
        {
            get
            {
                return _tenantId;
            }
            set
            {
                _tenantId = value;
            }
        }
        public string Instance = "https://login.microsoftonline.com/{0}";

        public string Authority => string.Format(CultureInfo.InvariantCulture, Instance, TenantId);

        [System.Xml.Serialization.XmlIgnore]
        string[] ScopesDefault = { "Files.ReadWrite.All", "User.ReadBasic.All" };
        public string[] Scopes = { "Files.ReadWrite.All", "User.ReadBasic.All" };
        public bool OldSearch = false;
        /// <summary>The Microsoft Graph endpoint; a local SharePoint stand-in can be set here.</summary>
        public string GraphBaseUrl = "https://graph.microsoft.com/v1.0";

        /// <summary>
        /// Throws ArgumentNullException naming the first blank field among ClientId, TenantId and
        /// Instance, in that order.
        /// </summary>
        public void CheckParameters()
        {
            string errorMessage = "Parameter missing value in the config file";
            if (string.IsNullOrWhiteSpace(ClientId))
            {
                throw new ArgumentNullException("ClientId", errorMessage);
            }
            if (string.IsNullOrWhiteSpace(TenantId))
            {
                throw new ArgumentNullException("TenantId", errorMessage);
            }
            if (string.IsNullOrWhiteSpace(Instance))
            {
                throw new ArgumentNullException("Instance", errorMessage);
            }

            // Scopes fall back to the defaults when ScopesFromConfig is false or the configured
            // array is empty.
            if (!ScopesFromConfig || !Scopes.Any())
            {
                Scopes = ScopesDefault;
            }
        }

        bool ScopesFromConfig = false;


    }
}
