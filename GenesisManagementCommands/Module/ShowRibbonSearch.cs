/*
 * Opens the ribbon management web page in a hosted browser form, using the same "Module" gallery
 * group name as the other module search commands.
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
    [CommandCode("Genesis.Management.Commands.Module.Ribbon.Search")]
    [CommandName("Ribbon Search")]
    [CommandDescription("Search for an ribbon")]
    public class ShowRibbonSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        /// <summary>
        /// Each call builds a new WebBrowser, so running the command twice hands the host two
        /// separate browser forms.
        /// </summary>
        void ICommand.Execute()
        {
            string url = string.Format("http://localhost/genesis.management.web/Module/Ribbon/Default.aspx");
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            browser.GalleryGroupText = "Module<br/><b>Ribbon Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
