/*
 * Opens a web browser window owned by the current host. Each command parameter is copied into the
 * window's page properties, and if none is named "Url" a default Url carrying the active session
 * guid is added. The window navigates before the host creates it. The explicit ICommand members
 * forward to the members inherited from CommandBase.
 */
using System.Collections.Generic;
using Genesis.Common.Attributes;
using Genesis.Common.Classes;
using Genesis.Common.Interfaces;

namespace Genesis.Client.Host.Commands.Common
{
    [CommandDescriptionAttribute("This command shows the web browser")]
    [CommandNameAttribute("Web Browser")]
    [CommandCodeAttribute("Common.WebBrowser.Show")]
    public class ShowWebBrowser : CommandBase, ICommand
    {
        #region ICommand Members

        void Genesis.Common.Interfaces.ICommand.Execute()
        {
            Genesis.Client.Common.Forms.WebBrowser WebBrowserWindow = new Genesis.Client.Common.Forms.WebBrowser();
            WebBrowserWindow.Host = this.host;

            // Set when a caller supplied a "Url" parameter. The match is case-sensitive, so a
            // parameter named "url" still leads to the default being added.
            bool urlPageProperty = false;

            // Every parameter is copied in order, duplicates included, so several "Url" entries
            // can end up in PageProperties.
            for (int i = 0; i < this.parameters.Count; i++)
            {
                WebBrowserWindow.PageProperties.Add(new PageProperty(this.parameters[i].Name, this.parameters[i].Value));
                if (this.parameters[i].Name == "Url")
                {
                    urlPageProperty = true;
                }
            }

            if (!urlPageProperty)
            {
                // The default Url is added after the supplied parameters, so it is the last entry
                // in PageProperties.
                WebBrowserWindow.PageProperties.Add(new PageProperty("Url", "http://localhost:1652/genesis.web/default.aspx?SessionGuid=" + this.host.GlobalDataSetFunctions.GetActiveSessionGuid().ToString()));
            }

            // Navigation happens only after all page properties, including the Url, are in place,
            // and before the host receives the window.
            WebBrowserWindow.Navigate();

            this.host.CreateWindow(WebBrowserWindow);
        }

        void Genesis.Common.Interfaces.ICommand.ResetCommandParameters()
        {
            // Resolves to the inherited method, because the explicit interface member cannot be
            // called through this by its plain name.
            this.ResetCommandParameters();
        }

        System.Collections.Generic.List<Genesis.Common.Classes.CommandParameter> Genesis.Common.Interfaces.ICommand.Parameters
        {
            get
            {
                return this.Parameters;
            }
            set
            {
                this.Parameters = value;
            }
        }

        Genesis.Common.Interfaces.IHost Genesis.Common.Interfaces.ICommand.Host
        {
            get
            {
                return this.Host;
            }
            set
            {
                this.Host = value;
            }
        }

        Genesis.Common.Enumerators.ExecutionStatus Genesis.Common.Interfaces.ICommand.ExecutionStatus
        {
            get
            {
                return this.ExecutionStatus;
            }
        }

        #endregion
    }
}
