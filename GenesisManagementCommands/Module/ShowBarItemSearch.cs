/*
 * Opens the bar item management web page in a hosted browser form, following the same steps as the
 * other search commands but with the ribbon bar item address and caption.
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
    [CommandCode("Genesis.Management.Commands.Module.BarItem.Search")]
    [CommandName("Bar Item Search")]
    [CommandDescription("Search for an bar item")]
    public class ShowBarItemSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            string url = string.Format("http://localhost/genesis.management.web/Module/Ribbon/Bar/Item/Default.aspx");
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            // Navigation starts before the gallery fields are set, and both fields are in place
            // before CreateWindow hands the form to the host.
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            browser.GalleryGroupText = "Module<br/><b>Bar Item Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
