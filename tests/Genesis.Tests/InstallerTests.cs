/*
 * Tests the product installer, which asks its questions in modal dialogs and rewrites
 * configuration files inside its install folder. InstallFolder builds a throwaway folder, copies
 * the installer assembly into the Installer subfolder and loads it from there. The Installer
 * collection shares that one folder among the tests, and each test first calls Reset to restore
 * the shipped files and get a new installer. The answer helper runs an installer call while a
 * timer answers each input dialog in turn and captures the text of the log dialog. Assertions then
 * check the log, the IIS virtual directories and application pool, and each rewritten file.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using ConfigurationInstaller = System.Configuration.Install.Installer;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using IIsManager;
using Xunit;

namespace Genesis.Tests
{
    /// <summary>
    /// A made-up install folder with the installer in its Installer folder, loaded from there as
    /// installutil loads it, so that the installer finds the folder from its own location.
    /// </summary>
    public class InstallFolder : IDisposable
    {
        /// <summary>
        /// A new guid keeps each run's folder separate under the temp path, and Dispose deletes it
        /// recursively.
        /// </summary>
        public readonly string Path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "genesis-install-" + Guid.NewGuid());
        readonly Assembly installerAssembly;

        public InstallFolder()
        {
            Directory.CreateDirectory(System.IO.Path.Combine(Path, "Installer"));
            string copy = System.IO.Path.Combine(Path, "Installer", "Genesis.Installer.Extensions.dll");
            // The copy is loaded with LoadFrom instead of the one in the test output, so the
            // assembly's location is the Installer subfolder.
            File.Copy(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Genesis.Installer.Extensions.dll"), copy);
            installerAssembly = Assembly.LoadFrom(copy);
        }

        public void Dispose()
        {
            Directory.Delete(Path, true);
        }

        /// <summary>
        /// Folders, relative to the install folder, that each receive a copy of WebConfig on Reset.
        /// </summary>
        public static readonly string[] WebConfigs = { "Web/FileHost", "Web Services/Genesis", "Web/Genesis", "Web/Management" };
        /// <summary>
        /// A single configuration shared by all four web folders, holding development addresses, a
        /// documents path and a connection string for the installer to rewrite; the tests build
        /// their expected files from it with Replace.
        /// </summary>
        public const string WebConfig = "<configuration><appSettings><add key=\"FileHost\" value=\"http://localhost:1581/Genesis.FileHost/\" /><add key=\"Documents\" value=\"http://localhost:1581/genesis.filehost/documents/\" /><add key=\"DocumentsPath\" value=\"C:\\Development\\VTFS01\\Genesis\\Code Project\\Web\\Genesis.FileHost\\Documents\\\" /><add key=\"ServerAddress\" value=\"http://localhost:1480/Genesis.WebService/\" /></appSettings><connectionStrings><add name=\"GenesisConnectionString\" connectionString=\"Server=VSQL01\\SQL01;Initial Catalog=ZalsaRen.Genesis.Dev;Integrated Security=SSPI;\" /></connectionStrings></configuration>";

        /// <summary>
        /// A new installer on the files as they ship.
        /// </summary>
        public ConfigurationInstaller Reset()
        {
            // File.Delete does nothing when the log is absent, so the first reset works, and later
            // tests see only the log their own run wrote.
            File.Delete(file("install.log"));
            Directory.CreateDirectory(file("Host"));
            // The host config is copied again from the test output on every reset, which undoes
            // any earlier rewrite.
            File.WriteAllText(file("Host/Genesis.Host.exe.config"), File.ReadAllText(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Genesis.Host.exe.config")));
            foreach (string folder in WebConfigs)
            {
                Directory.CreateDirectory(file(folder));
                File.WriteAllText(file(folder + "/web.config"), WebConfig);
            }
            Directory.CreateDirectory(file("Database"));
            // The script holds an install-path placeholder, and whether it gets replaced shows
            // whether the database step ran.
            File.WriteAllText(file("Database/assemblies.sql"), "CREATE ASSEMBLY Genesis FROM '<%INSTALLPATH%>\\Database\\StoredProcedures.dll'");
            // The type comes from the loaded copy, so the installer sees the temp folder as its
            // own location.
            return (ConfigurationInstaller)Activator.CreateInstance(installerAssembly.GetType("Genesis.Installer.Extensions.GenesisInstaller"));
        }

        public string file(string name)
        {
            return System.IO.Path.Combine(Path, name);
        }

        public string Read(string name)
        {
            return File.ReadAllText(file(name));
        }
    }

    [CollectionDefinition("Installer")]
    public class InstallerCollection : ICollectionFixture<InstallFolder>
    {
    }

    [Collection("Installer")]
    public class InstallerTests
    {
        readonly InstallFolder folder;
        string log;

        public InstallerTests(InstallFolder Folder)
        {
            // xUnit injects the collection's single InstallFolder, so every test in this class
            // works on the same folder.
            folder = Folder;
        }

        /// <summary>
        /// Answers each input control the installer shows with the next answer, through the dialog's
        /// own controls, and closes the log dialog, keeping the log it showed.
        /// </summary>
        void answer(Action run, params Action<Form>[] answers)
        {
            // The log is cleared first, so a call that never shows a log dialog leaves it null.
            log = null;
            int next = 0;
            // Holds the input control answered last, so that a dialog still showing that control
            // on a later tick is not answered a second time.
            Control answered = null;
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    // Only visible modal forms count, and the loop stops at the first such form
                    // whether or not it acted on it.
                    if (!form.Visible || !form.Modal)
                    {
                        continue;
                    }
                    if (form.GetType().Name == "Debug")
                    {
                        log = find<RichTextBox>(form, "richTextBox").Text;
                        form.Close();
                    }
                    else if (form.GetType().Name == "UserInput" && form.Controls.Find("inputPanel", false)[0].Controls[0] != answered)
                    {
                        // The first child of the input panel identifies which question is showing,
                        // and the answers are used strictly in order.
                        answered = form.Controls.Find("inputPanel", false)[0].Controls[0];
                        answers[next++](form);
                    }
                    break;
                }
            };
            timer.Start();
            try
            {
                run();
            }
            finally
            {
                // The timer is stopped in finally, so an install that throws does not leave it
                // answering dialogs in the next test.
                timer.Stop();
            }
            // This check is reached only when run returns normally, and it fails if fewer input
            // dialogs appeared than answers were given.
            Assert.Equal(answers.Length, next);
        }

        static T find<T>(Form form, string name) where T : Control
        {
            return (T)form.Controls.Find(name, true)[0];
        }

        static Action<Form> ok(params string[] settings)
        {
            return form =>
            {
                // Settings are pairs of a control name and a value among the input control's
                // children: a check box is ticked and its value ignored, and any other control
                // gets the value as its text.
                Control input = form.Controls.Find("inputPanel", false)[0].Controls[0];
                for (int i = 0; i < settings.Length; i += 2)
                {
                    Control control = input.Controls[settings[i]];
                    if (control is CheckBox)
                    {
                        ((CheckBox)control).Checked = true;
                    }
                    else
                    {
                        control.Text = settings[i + 1];
                    }
                }
                find<Button>(form, "okButton").PerformClick();
            };
        }

        static readonly Action<Form> cancel = form => find<Button>(form, "cancelButton").PerformClick();

        [Fact]
        public void InstallRegistersTheWebFoldersAndRewritesTheConfiguration()
        {
            ConfigurationInstaller installer = folder.Reset();
            // Three dialogs are answered: options that tick IIS registration and debugging, the
            // SQL server and its login, and the domain account.
            answer(() => installer.Install(new Hashtable()),
                ok("REGISTERIIS", null, "DEBUG", null),
                ok("SQLSERVER", "sql01", "SQLUSERNAME", "sa", "SQLPASSWORD", "secret"),
                ok("DOMAIN", "GENESIS", "USERNAME", "iis"));
            // The log lists each setting with its value but masks the SQL password.
            Assert.Contains("REGISTERIIS (True)", log);
            Assert.Contains("SQLPASSWORD (********)", log);
            Assert.DoesNotContain("secret", log);

            IIsService iis = new IIsService();
            IIsSite site = iis.Sites.Find(s => s.Description == "Default Web Site");
            Dictionary<string, string> folders = new Dictionary<string, string>();
            foreach (IIsVirtualDirectory directory in site.VirtualDirectories)
            {
                folders[directory.Name] = directory.Path;
                // Every registered folder gets read, write, execute and script access, with NTLM
                // as its only authentication.
                Assert.Equal(AccessPermissionFlags.AccessRead | AccessPermissionFlags.AccessWrite | AccessPermissionFlags.AccessExecute | AccessPermissionFlags.AccessScript, directory.AccessPermissions);
                Assert.Equal(AuthenticationFlags.AuthNTLM, directory.AuthenticationMethods);
            }
            Assert.Equal(folder.Path + "\\Web Services\\Genesis", folders["Genesis.WebServices"]);
            // The four virtual directories are named after the web projects rather than the
            // folders, in the order the site enumerates them.
            Assert.Equal(new[] { "Genesis.FileHost", "Genesis.Management.Web", "Genesis.Web", "Genesis.WebServices" }, new List<string>(folders.Keys).ToArray());
            Assert.Single(iis.ApplicationPools.FindAll(pool => pool.Id == "GenesisApplicationPool"));

            // The host config now points at the web services folder on the default port.
            Assert.Contains("value=\"http://localhost/Genesis.WebServices/\"", folder.Read("Host/Genesis.Host.exe.config"));
            string sql = "connectionString=\"Server=sql01;Database=Genesis;Integrated Security=false;uid=sa;pwd=secret;\"";
            // The file host config differs from the shipped one only in its own address and in the
            // connection string built from the answers.
            Assert.Equal(InstallFolder.WebConfig.Replace("http://localhost:1581/Genesis.FileHost/", "http://localhost/Genesis.FileHost/").Replace("connectionString=\"Server=VSQL01\\SQL01;Initial Catalog=ZalsaRen.Genesis.Dev;Integrated Security=SSPI;\"", sql), folder.Read("Web/FileHost/web.config"));
            string webServices = folder.Read("Web Services/Genesis/web.config");
            Assert.Contains("http://localhost/genesis.filehost/documents/", webServices);
            // The documents path is rewritten to the FileHost folder under the install path, while
            // the shipped file host address in this config stays as it was.
            Assert.Contains(folder.Path + "\\Web\\FileHost\\Documents\\", webServices);
            Assert.Contains(sql, webServices);
            Assert.Contains("http://localhost:1581/Genesis.FileHost/", webServices);
            string web = folder.Read("Web/Genesis/web.config");
            Assert.DoesNotContain(":1581", web);
            Assert.Contains(sql, web);
            // The management config gets only the new web services address, and its connection
            // string stays as shipped.
            Assert.Equal(InstallFolder.WebConfig.Replace("http://localhost:1480/Genesis.WebService/", "http://localhost/Genesis.WebServices/"), folder.Read("Web/Management/web.config"));
            // Without the database option, the SQL script keeps its placeholder.
            Assert.Contains("<%INSTALLPATH%>", folder.Read("Database/assemblies.sql"));
            Assert.Contains("Writing Genesis.Host.exe.config", folder.Read("install.log"));
        }

        [Fact]
        public void DatabaseThatCannotBeReachedEndsTheInstallWithTheLog()
        {
            ConfigurationInstaller installer = folder.Reset();
            // ThrowsAny is used because the type of the exception from the failed connection is
            // not fixed; the exception passes through answer before its count check.
            Assert.ThrowsAny<Exception>(() => answer(() => installer.Install(new Hashtable()),
                ok("CREATEDATABASE", null),
                ok("SQLSERVER", "localhost"),
                ok()));
            // With database creation chosen, the placeholder is replaced by the install path
            // before the connection fails.
            Assert.Equal("CREATE ASSEMBLY Genesis FROM '" + folder.Path + "\\Database\\StoredProcedures.dll'", folder.Read("Database/assemblies.sql"));
            Assert.Contains("Opening SQL Database connection", log);
            Assert.Contains("Message:", log);
        }

        [Fact]
        public void CancelEndsTheInstallWithTheLog()
        {
            ConfigurationInstaller installer = folder.Reset();
            // The first dialog is accepted unchanged and the second is cancelled; Assert.Throws
            // requires the exception to be exactly of type Exception.
            Exception error = Assert.Throws<Exception>(() => answer(() => installer.Install(new Hashtable()), ok(), cancel));
            Assert.Equal("User Input error", error.Message);
            Assert.Contains("Message:\t\tUser Input error", log);
            // Cancelling leaves the management config exactly as shipped.
            Assert.Equal(InstallFolder.WebConfig, folder.Read("Web/Management/web.config"));
        }

        [Fact]
        public void CommitAndRollbackShowTheirDialogsAndUninstallEnds()
        {
            ConfigurationInstaller installer = folder.Reset();
            // Commit and Rollback each show one message dialog, answered here with OK, while
            // Uninstall is given no answers, so it must show no input dialog.
            answer(() => installer.Commit(new Hashtable()), form =>
            {
                Assert.Equal("The Genesis Smart Client Framework installation was committed.", find<Label>(form, "messageLabel").Text);
                find<Button>(form, "okButton").PerformClick();
            });
            answer(() => installer.Rollback(new Hashtable()), form =>
            {
                Assert.Equal("The Genesis Smart Client Framework installation was rolled back.", find<Label>(form, "messageLabel").Text);
                find<Button>(form, "okButton").PerformClick();
            });
            answer(() => installer.Uninstall(new Hashtable()));
        }
    }
}
