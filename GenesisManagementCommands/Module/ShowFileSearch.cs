/*
 * Opens the file management web page in a browser form and gives that form to the host as a new
 * window under the Module gallery group.
 */
using System.IO;
using System.Reflection;
using Genesis.Common.Attributes;
using Genesis.Common.Classes;
using Genesis.Common.Enumerators;
using Genesis.Common.Interfaces;
using Genesis.Common.Tools;
using Genesis.Client.Common.Forms;

namespace Genesis.Management.Commands.Module
{
    [CommandCode("Genesis.Management.Commands.Module.File.Search")]
    [CommandName("File Search")]
    [CommandDescription("Search for a file")]
    public class ShowFileSearch : CommandBase,ICommand
    {
        #region Implement ICommand methods
        void ICommand.Execute()
        {
            // string.Format receives no arguments here, so url is the literal unchanged.
            string url = string.Format("http://localhost/genesis.management.web/Module/File/Default.aspx");
            WebBrowser browser = new WebBrowser();
            browser.Host = host;
            browser.PageProperties.Add(new PageProperty("Url", url));
            browser.Navigate();
            browser.GalleryGroupName = "Module";
            // The gallery text carries HTML markup, with a line break after the group name and the
            // page title in bold.
            browser.GalleryGroupText = "Module<br/><b>File Management</b>";
            host.CreateWindow(browser);
        }
        #endregion
    }
}
