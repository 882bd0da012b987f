/*
 * Opens the application management web page in a hosted browser form. Execute gives a new
 * WebBrowser the page address as a Url property, starts navigation, sets its gallery group and
 * hands the form to the host as a window.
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
    [CommandCode("Genesis.Management.Commands.Module.Application.Search")]
    [CommandDescription("Search for an application")]
    [CommandName("Application Search")]
    public class ShowApplicationSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        /// <summary>
        /// Explicit implementation, so Execute is reachable only through an ICommand reference.
        /// </summary>
        void ICommand.Execute()
        {
            string url = string.Format("http://localhost/genesis.management.web/Module/Application/Default.aspx");
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            browser.GalleryGroupText = "Module<br/><b>Application Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
