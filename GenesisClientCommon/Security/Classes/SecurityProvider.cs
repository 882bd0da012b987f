using System;
using Genesis.Common.Classes;

namespace Genesis.Client.Security.Classes
{
    /// <summary>
    /// Signs a user in to an application through Security.ASMX.
    /// </summary>
    public class SecurityProvider : ServiceProviderBase, Genesis.Common.Interfaces.IServiceProvider
    {
        public SecurityProvider()
        {
            WebService = new Genesis.Client.Security.WebService.Security.Security();
            WebService.Url = ServerAddress + "Security.ASMX";
            setWebServiceProxy();
        }

        /// <summary>
        /// Returns the new session's guid, or Guid.Empty when the user may not sign in.
        /// </summary>
        public Guid AuthorizeUser(string Username, string Password, Guid ApplicationGuid)
        {
            return ((Genesis.Client.Security.WebService.Security.Security)WebService).AuthorizeUser(Username, Password, ApplicationGuid);
        }
    }
}
