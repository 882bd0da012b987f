/*
 * Opens the command management web page in a hosted browser form, using a fixed address with no
 * query string and filing the window under the Module gallery group.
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
    [CommandCode("Genesis.Management.Commands.Module.Command.Search")]
    [CommandName("Command Search")]
    [CommandDescription("Search for a command")]
    public class ShowCommandSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            string url = string.Format("http://localhost/genesis.management.web/Module/Command/Default.aspx");
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            // The address reaches the browser only as a named page property keyed "Url", not as an
            // argument to Navigate.
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            browser.GalleryGroupText = "Module<br/><b>Command Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
