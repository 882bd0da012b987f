/*
 * Opens the user management web page for the active session in a new browser form, filed by the
 * host under the Security gallery group.
 */
using Genesis.Client.Common.Classes;
using Genesis.Client.Common.Forms;
using Genesis.Common.Attributes;
using Genesis.Common.Classes;
using Genesis.Common.Enumerators;
using Genesis.Common.Interfaces;
using Genesis.Common.Tools;

namespace Genesis.Management.Commands.Security
{
    [CommandCode("Genesis.Management.Commands.Security.User.Search")]
    [CommandName("User Search")]
    [CommandDescription("Search for a user")]
    public class ShowUserSearch : CommandBase, ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            // Unlike the Module commands, this address carries the active session guid as its
            // SessionGuid query value, read through Host.GlobalDataSetFunctions each time the
            // command runs.
            string url = string.Format("http://localhost/genesis.management.web/Security/User/Default.aspx?SessionGuid={0}", Host.GlobalDataSetFunctions.GetActiveSessionGuid());
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Security";
            browser.GalleryGroupText = "Security<br/><b>User Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
