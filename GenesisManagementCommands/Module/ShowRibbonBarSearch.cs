/*
 * Opens the ribbon bar management web page in a hosted browser form; the page sits under the
 * Ribbon path of the module site, beside the ribbon and bar item pages.
 */
using System.Reflection;
using Genesis.Common.Attributes;
using Genesis.Common.Classes;
using Genesis.Common.Enumerators;
using Genesis.Common.Interfaces;
using Genesis.Common.Tools;
using Genesis.Client.Common.Forms;

namespace Genesis.Management.Commands.Module
{
    [CommandName("Ribbon Bar Search")]
    [CommandDescription("Search for an ribbon bar")]
    [CommandCode("Genesis.Management.Commands.Module.RibbonBar.Search")]
    public class ShowRibbonBarSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            string url = string.Format("http://localhost/genesis.management.web/Module/Ribbon/Bar/Default.aspx");
            WebBrowser browser = new WebBrowser();
            // The host is assigned to the browser before navigation, and the same object later
            // receives the form through CreateWindow.
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            browser.GalleryGroupText = "Module<br/><b>Ribbon Bar Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
