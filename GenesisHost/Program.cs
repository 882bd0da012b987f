/*
 * Starts the client by showing a splash window and then signing the user in against globalDataSet.
 * The session GUID found there is handed to ServiceProviderBase, and the main window is then built
 * on the same DataSet and run.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Genesis.Client.Host.Interfaces;
using Genesis.Common.Classes;
using Genesis.Common.Tools;
using Genesis.Host.Forms;

namespace Genesis.Host
{
    static class Program
    {
        /// <summary>
        /// Signs the user in, then opens the main window for the session; a cancelled login ends
        /// the program.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            DataSet globalDataSet = new DataSet("GlobalDataSet");
            ISplashForm splashForm = new SplashForm();
            splashForm.UpdateApplicationName("Genesis");
            splashForm.UpdateTitle("Smart Client Framework");
            splashForm.UpdateSplashStatus("Starting");
            splashForm.ShowSplashForm();

            ILogin login = new LoginForm(globalDataSet);
            // The splash is hidden before AuthenticateUser, so it does not stay on screen while
            // the user signs in.
            splashForm.HideSplashForm();
            if (!login.AuthenticateUser(globalDataSet))
            {
                // No message loop has started yet, so returning from Main ends the program.
                return;
            }
            ServiceProviderBase.SessionGuid = new GlobalDataSetFunctions(globalDataSet).GetActiveSessionGuid();

            splashForm.UpdateSplashStatus("Loading modules");
            splashForm.ShowSplashForm();
            MainForm mainForm = new MainForm(globalDataSet);
            splashForm.HideSplashForm();
            // Run returns once mainForm closes, which ends Main.
            Application.Run(mainForm);
        }
    }
}
