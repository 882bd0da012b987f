using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using Genesis.Client.Host.Interfaces;
using Genesis.Host.Forms;
using Genesis.Host.Properties;
using Xunit;
using WebBrowser = Genesis.Client.Common.Forms.WebBrowser;

namespace Genesis.Tests
{
    /// <summary>
    /// The host program's forms against the web services stand-in, under Xvfb.
    /// </summary>
    [Collection("Server")]
    public class HostTests
    {
        static T find<T>(Form form, string name) where T : Control
        {
            // Searches child controls recursively and takes the first match; if the name is
            // missing, the empty array makes the index throw IndexOutOfRangeException.
            return (T)form.Controls.Find(name, true)[0];
        }

        static void type(Form form, string name, string text)
        {
            TextBox box = find<TextBox>(form, name);
            // Each box gets focus before its text is set, so focus moves from box to box as it
            // would for a user, and DoEvents lets the queued handlers run before the next step.
            box.Focus();
            box.Text = text;
            Application.DoEvents();
        }

        /// <summary>
        /// Signs in through the login dialog, the way the program starts it, doing the steps once
        /// it shows; message boxes are closed as they open, and counted.
        /// </summary>
        static bool authenticate(DataSet globalDataSet, Action<LoginForm> steps, out int messages)
        {
            // The constructor adds the Active_Application table to the given data set, and the
            // round-trip test relies on that right after construction.
            LoginForm login = new LoginForm(globalDataSet);
            int shown = 0;
            Timer closer = new Timer { Interval = 50 };
            closer.Tick += delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    // Message boxes are matched by the name of their form type, and each tick
                    // closes at most one, so several boxes are counted over several ticks.
                    if (form.GetType().Name == "MessageBoxForm")
                    {
                        shown++;
                        form.Close();
                        break;
                    }
                }
            };
            // The steps are posted with BeginInvoke once the dialog is visible, so they run from
            // the dialog's message loop rather than inside the Shown handler.
            login.Shown += delegate { login.BeginInvoke(new Action(() => steps(login))); };
            closer.Start();
            // The timer is started before this call, so it can close message boxes that appear
            // while authentication is in progress.
            bool authenticated = ((ILogin)login).AuthenticateUser(globalDataSet);
            closer.Stop();
            messages = shown;
            return authenticated;
        }

        static void enterCredentials(LoginForm login, string userName, string password)
        {
            type(login, "usernameTextBox", userName);
            type(login, "passwordTextBox", password);
            // Entering the list fills it with the user's applications.
            find<ComboBox>(login, "applicationComboBox").Focus();
            // DoEvents lets the list fill before the caller reads its items.
            Application.DoEvents();
        }

        [Fact]
        public void LoginSignsInAndRemembersTheUser()
        {
            DataSet globalDataSet = new DataSet();
            int messages;
            Assert.True(authenticate(globalDataSet, login =>
            {
                enterCredentials(login, "Administrator", "Genesis");
                find<Button>(login, "loginButton").PerformClick();
            }, out messages));
            // A successful login leaves exactly one row, holding the chosen application, the user
            // and a new, non-empty session guid.
            DataRow row = Assert.Single(globalDataSet.Tables["Active_Application"].Select());
            Assert.Equal(ServerFixture.Management, row["ApplicationGuid"]);
            Assert.Equal("Genesis Management", row["ApplicationName"]);
            Assert.Equal(new Guid("11000000-0000-0000-0000-000000000001"), row["UserGuid"]);
            Assert.Equal("Administrator", row["UserName"]);
            Assert.NotEqual(Guid.Empty, row["SessionGuid"]);
            // The signed-in user name is also stored in the program settings as the last user.
            Assert.Equal("Administrator", new Settings().LastUser);
        }

        [Fact]
        public void FourthWrongPasswordCancelsTheLogin()
        {
            DataSet globalDataSet = new DataSet();
            // The list count starts at -1, so the final assertion also proves that the steps ran
            // and read the list.
            int applications = -1;
            int messages;
            Assert.False(authenticate(globalDataSet, login =>
            {
                // A wrong password shows none of the user's applications.
                enterCredentials(login, "Administrator", "wrong");
                applications = find<ComboBox>(login, "applicationComboBox").Items.Count;
                enterCredentials(login, "Administrator", "Genesis");
                // Four wrong tries follow a valid entry; each one shows a message box, and after
                // the fourth the authentication returns false and no Active_Application row is
                // left.
                for (int i = 0; i < 4; i++)
                {
                    find<TextBox>(login, "passwordTextBox").Text = "wrong";
                    find<Button>(login, "loginButton").PerformClick();
                }
            }, out messages));
            Assert.Equal(0, applications);
            Assert.Equal(4, messages);
            Assert.Empty(globalDataSet.Tables["Active_Application"].Rows);
        }

        [Fact]
        public void UserWithoutApplicationsCannotLogIn()
        {
            bool loginEnabled = true;
            int applications = -1;
            int messages;
            Assert.False(authenticate(new DataSet(), login =>
            {
                enterCredentials(login, "Visitor", "Visitor");
                // The button state is read before cancelling: with no applications in the list,
                // the login button stays disabled.
                loginEnabled = find<Button>(login, "loginButton").Enabled;
                applications = find<ComboBox>(login, "applicationComboBox").Items.Count;
                find<Button>(login, "cancelButton").PerformClick();
            }, out messages));
            Assert.False(loginEnabled);
            Assert.Equal(0, applications);
        }

        static List<string> texts(ToolStripItemCollection items)
        {
            List<string> result = new List<string>();
            foreach (ToolStripItem item in items)
            {
                result.Add(item.Text);
            }
            return result;
        }

        [Fact]
        public void MainWindowShowsTheGrantedMenusAndRunsTheirCommands()
        {
            // The main window is given only the session guid from a real sign-in, and the menus it
            // builds come from that session's grants on the server.
            Guid session = ServerFixture.SignIn();
            DataSet globalDataSet = new DataSet();
            globalDataSet.Tables.Add("Active_Application").Columns.Add("SessionGuid", typeof(Guid));
            globalDataSet.Tables[0].Rows.Add(session);
            using (MainForm main = new MainForm(globalDataSet))
            {
                main.Show();
                ToolStripItemCollection menus = main.MainMenuStrip.Items;
                // The ribbons become top-level menus in order, followed by a Windows menu whose
                // ampersand marks its access key.
                Assert.Equal(new[] { "Home", "Management", "&Windows" }, texts(menus));
                ToolStripMenuItem management = (ToolStripMenuItem)menus[1];
                Assert.Equal(new[] { "Security", "Module" }, texts(management.DropDownItems));
                ToolStripMenuItem module = (ToolStripMenuItem)management.DropDownItems[1];
                Assert.Equal(new[] { "Applications", "Files", "Commands", "Menus" }, texts(module.DropDownItems));
                Assert.Equal(new[] { "Ribbons", "Ribbon Bars", "Bar Items" }, texts(((ToolStripMenuItem)module.DropDownItems[3]).DropDownItems));

                ToolStripMenuItem security = (ToolStripMenuItem)management.DropDownItems[0];
                Assert.Equal(new[] { "Users", "Roles" }, texts(security.DropDownItems));
                // Clicking Users runs its command, which opens a single browser as an MDI child
                // whose first page property is the user search address with the session.
                security.DropDownItems[0].PerformClick();
                WebBrowser window = (WebBrowser)Assert.Single(main.MdiChildren);
                Assert.Equal("http://localhost/genesis.management.web/Security/User/Default.aspx?SessionGuid=" + session, window.PageProperties[0].Value);
                // The Windows menu lists the new window by its title under the Security entry.
                ToolStripMenuItem group = (ToolStripMenuItem)((ToolStripMenuItem)menus[2]).DropDownItems["Security"];
                Assert.Equal(window.Text, Assert.Single(texts(group.DropDownItems)));
            }
        }

        [Fact]
        public void GlobalDataSetRoundTripsThroughTheDataStore()
        {
            Guid session = Guid.NewGuid();
            DataSet saved = new DataSet();
            LoginForm login = new LoginForm(saved);
            // Row values follow the table's column order, and the three nulls fill the columns
            // between the user name and the session guid.
            saved.Tables["Active_Application"].Rows.Add(ServerFixture.Management, "Genesis Management", Guid.NewGuid(), "Administrator", null, null, null, session);
            login.SaveGlobalDataSet();

            DataSet loaded = new DataSet();
            // Saving from one form and loading into a new data set through another shows that the
            // data lives outside both forms.
            new LoginForm(loaded).LoadGlobalDataSet();
            DataRow row = Assert.Single(loaded.Tables["Active_Application"].Select());
            Assert.Equal(session, row["SessionGuid"]);
            Assert.Equal("Administrator", row["UserName"]);
        }
    }
}
