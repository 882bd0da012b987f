/*
 * Opens the role management web page for the active session in a new browser form, which the host
 * receives as a window under the Security gallery group.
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
    [CommandCode("Genesis.Management.Commands.Security.Role.Search")]
    [CommandDescription("Search for a role")]
    [CommandName("Role Search")]
    public class ShowRoleSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            // The active session guid fills {0} as the SessionGuid query value, so guid g yields
            // an address ending in Default.aspx?SessionGuid=g.
            string url = string.Format("http://localhost/genesis.management.web/Security/Group/Default.aspx?SessionGuid={0}",Host.GlobalDataSetFunctions.GetActiveSessionGuid());
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Security";
            browser.GalleryGroupText = "Security<br/><b>Role Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
