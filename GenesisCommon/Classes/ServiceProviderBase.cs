using System;
using System.Configuration;
using System.Net;
using System.Web.Services.Protocols;

namespace Genesis.Common.Classes
{
    /// <summary>
    /// Base of the client providers: the proxy they call, the server address from the program's
    /// config file and the session id the host set after sign-in.
    /// </summary>
    public class ServiceProviderBase
    {
        static readonly string serverAddress;
        static Guid activeSessionGuid = Guid.Empty;
        protected SoapHttpClientProtocol webService;

        /// <summary>
        /// Reads the config file once, before any proxy is made: under Mono, a proxy's first use of
        /// the web configuration hides the settings of an AppDomain's own config file.
        /// </summary>
        static ServiceProviderBase()
        {
            serverAddress = ConfigurationManager.AppSettings["ServerAddress"];
        }

        public SoapHttpClientProtocol WebService
        {
            get { return webService; }
            set { webService = value; }
        }

        /// <summary>
        /// The appSettings value "ServerAddress"; it ends with "/", so a service name can follow.
        /// </summary>
        public string ServerAddress
        {
            get { return serverAddress; }
        }

        /// <summary>
        /// Set once by the host after sign-in; every provider sends it from then on.
        /// </summary>
        public static Guid SessionGuid
        {
            get { return activeSessionGuid; }
            set { activeSessionGuid = value; }
        }

        protected Guid sessionGuid
        {
            get { return activeSessionGuid; }
        }

        /// <summary>
        /// Routes the proxy through the system's web proxy with the user's own credentials.
        /// </summary>
        protected void setWebServiceProxy()
        {
            webService.Proxy = WebRequest.DefaultWebProxy;
            if (webService.Proxy != null)
            {
                webService.Proxy.Credentials = CredentialCache.DefaultCredentials;
            }
        }
    }
}
