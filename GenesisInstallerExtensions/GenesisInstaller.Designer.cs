namespace Genesis.Installer.Extensions
{
    using System;
    using System.Windows.Forms;

    #region GenesisInstaller class
    /// <summary>
    /// The Genesis Installer
    /// </summary>
    [System.ComponentModel.RunInstaller(true)]
    public partial class GenesisInstaller:System.Configuration.Install.Installer
    {
        #region Class(data) fields
        /// <summary>
        /// The StringBuilder to contain all debug log entries
        /// </summary>
        protected System.Text.StringBuilder debugLog;

        /// <summary>
        /// The Progress form to display Install progress information
        /// </summary>
        protected Forms.Progress progress;

        /// <summary>
        /// The IIS Genesis Application Pool Name
        /// </summary>
        protected string genesisApplicationPoolName;

        /// <summary>
        /// The path the assemblies are to be installed
        /// </summary>
        protected string installPath;
                                                                                             #endregion

        #region Class(constructors)
        /// <summary>
        /// Constructor
        /// </summary>
        public GenesisInstaller()
        {
            InitializeComponent();

            debugLog = new System.Text.StringBuilder();
            progress = new Forms.Progress();

            genesisApplicationPoolName = @"GenesisApplicationPool";

            installPath = string.Empty;
        }
        #endregion

        #region Class(methods)
        #region AddLogEntry method
        /// <summary>
        /// Logs Entry information
        /// </summary>
        /// <param name="DebugEntryFormatString">Format string of entry</param>
        /// <param name="Parameters">Message parameter values for format string</param>
        protected void AddLogEntry(
                                    string DebugEntryFormatString,
                                    params object[] Parameters)
        {
            //--- Show Progress, if need be
            if ( ! progress.Visible)
            {
                //--- Not visible
                progress.Show();
            }

            //--- Update Status
            progress.UpdateStatus(
                                    DebugEntryFormatString,
                                    Parameters);

            //--- Add entry
            AddDebugEntry(
                            DebugEntryFormatString,
                            Parameters);
        }
        #endregion

        #region AddDebugEntry method
        /// <summary>
        /// Logs debug information
        /// </summary>
        /// <param name="DebugEntryFormatString">Format string of entry</param>
        /// <param name="Parameters">Message parameter values for format string</param>
        protected void AddDebugEntry(
                                        string DebugEntryFormatString,
                                        params object[] Parameters)
        {
            //--- Variables
            System.DateTime now;
            string lineFormat;
            string line;

            //--- Initialize variables
            now = System.DateTime.Now;
            lineFormat = @"[{0} - {1}]		{2}{3}";

            line = string.Format(
                                    lineFormat,
                                    now.ToShortDateString(),
                                    now.ToShortTimeString(),
                                    string.Format(
                                                    DebugEntryFormatString,
                                                    Parameters),
                                    System.Environment.NewLine);

            //--- Add entry
            debugLog.Append(line);

            if (installPath.Length > 0)
            {
                //--- An install path is specified

                //--- Open file
                System.IO.StreamWriter file;
                file = System.IO.File.AppendText(installPath + @"\install.log");

                //--- Write file
                file.Write(line);

                //--- Close file
                file.Close();
            }
        }
        #endregion
        #endregion

        /// <summary>
        /// Called when Install is invoked
        /// </summary>
        public override void Install(System.Collections.IDictionary stateSaver)
        {
            AddLogEntry(@"Starting Genesis Smart Client Framework installation, please wait...");

            AddDebugEntry(@"Executing Install base method");
            base.Install(stateSaver);
            AddDebugEntry(@"Done");

            try
            {
                AddDebugEntry(@"Getting install path");
                installPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
                AddDebugEntry(@"{0} {1}", @"Install path: ", installPath);
                installPath = System.IO.Directory.GetParent(installPath).FullName;
                AddDebugEntry(@"{0} {1}", @"Install path parent: ", installPath);

                //--- Variables
                string sqlServer;
                string sqlUserName;
                string sqlPassword;
                string domain;
                string userName;
                string password;
                bool createDatabase;
                bool registerIIS;
                bool debug;
                bool cancel;

                //--- Initialize variables
                sqlServer = string.Empty;
                sqlUserName = string.Empty;
                sqlPassword = string.Empty;
                domain = string.Empty;
                userName = string.Empty;
                password = string.Empty;
                createDatabase = false;
                registerIIS = false;
                debug = false;
                cancel = false;

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                //--- Create User Input from
                AddDebugEntry(@"Creating User Input form");
                Forms.UserInput userInputForm;
                userInputForm = new Forms.UserInput();

                //--- Create Options Control
                AddDebugEntry(@"Creating Option control");
                Forms.Controls.Options optionsControl;
                optionsControl = new Forms.Controls.Options();

                //--- Add Options Control to User Input Form
                userInputForm.LoadUserInputControl(optionsControl);

                //--- Show User Input Form
                AddDebugEntry(@"Showing User Input form");
                System.Windows.Forms.DialogResult result;
                result = userInputForm.ShowDialog();

                //--- Check Result
                if (result == System.Windows.Forms.DialogResult.OK)
                {
                    //--- OK

                    AddDebugEntry(@"User Input Dialog Result is OK");

                    //--- Create SQL Location Information Control
                    AddDebugEntry(@"Creating SQL information control");
                    Forms.Controls.SQLServer sqlServerControl;
                    sqlServerControl = new Forms.Controls.SQLServer();

                    //--- Add SQL Server Control to User Input Form
                    userInputForm.LoadUserInputControl(sqlServerControl);

                    //--- Show User Input Form
                    AddDebugEntry(@"Showing User Input form");
                    result = userInputForm.ShowDialog();

                    //--- Check Result
                    if (result == System.Windows.Forms.DialogResult.OK)
                    {
                        //--- OK

                        AddDebugEntry(@"User Input Dialog Result is OK");

                        //--- Create AD Security Control
                        AddDebugEntry(@"Creating AD Security control");
                        Forms.Controls.ADSecurity adSecurityControl;
                        adSecurityControl = new Forms.Controls.ADSecurity();

                        //--- Add AD Security Control to User Input Form
                        userInputForm.LoadUserInputControl(adSecurityControl);

                        //--- Show User Input Form
                        AddDebugEntry(@"Showing User Input form");
                        result = userInputForm.ShowDialog();

                        //--- Check Result
                        if (result == System.Windows.Forms.DialogResult.OK)
                        {
                            //--- OK

                            AddDebugEntry(@"User Input Dialog Result is OK");

                            //--- Create Base control
                            AddDebugEntry(@"Creating base control");
                            Forms.Controls.Base baseControl;
                            baseControl = new Forms.Controls.Base();

                            //--- Add Base Control to User Input Form
                            userInputForm.LoadUserInputControl(baseControl);

                            //--- Get User Input Settings
                            if (userInputForm.Settings[@"SQLSERVER"] != null)
                            {
                                sqlServer = System.Convert.ToString(userInputForm.Settings[@"SQLSERVER"]);
                                AddDebugEntry(@"SQLSERVER ({0})", sqlServer);
                            }

                            if (userInputForm.Settings[@"SQLUSERNAME"] != null)
                            {
                                //--- Get SQL Server User Name
                                sqlUserName = System.Convert.ToString(userInputForm.Settings[@"SQLUSERNAME"]);
                                AddDebugEntry(@"SQLUSERNAME ({0})", sqlUserName);
                            }

                            if (userInputForm.Settings[@"SQLPASSWORD"] != null)
                            {
                                //--- Get SQL Server Password
                                sqlPassword = System.Convert.ToString(userInputForm.Settings[@"SQLPASSWORD"]);
                                AddDebugEntry(@"SQLPASSWORD ({0})", @"********");
                            }

                            if (userInputForm.Settings[@"CREATEDATABASE"] != null)
                            {
                                //--- Get Create Database Option
                                createDatabase = System.Convert.ToBoolean(userInputForm.Settings[@"CREATEDATABASE"]);
                                AddDebugEntry(@"CREATEDATABASE ({0})", createDatabase);
                            }

                            if (userInputForm.Settings[@"REGISTERIIS"] != null)
                            {
                                //--- Get Register IIS Component Option
                                registerIIS = System.Convert.ToBoolean(userInputForm.Settings[@"REGISTERIIS"]);
                                AddDebugEntry(@"REGISTERIIS ({0})", registerIIS);
                            }

                            if (userInputForm.Settings[@"DEBUG"] != null)
                            {
                                //--- Get Debug Option
                                debug = System.Convert.ToBoolean(userInputForm.Settings[@"DEBUG"]);
                                AddDebugEntry(@"DEBUG ({0})", debug);
                            }

                            if (userInputForm.Settings[@"DOMAIN"] != null)
                            {
                                //--- Get Domain
                                domain = System.Convert.ToString(userInputForm.Settings[@"DOMAIN"]);
                                AddDebugEntry(@"DOMAIN ({0})", domain);
                            }

                            if (userInputForm.Settings[@"USERNAME"] != null)
                            {
                                //--- Get User Name
                                userName = System.Convert.ToString(userInputForm.Settings[@"USERNAME"]);
                                AddDebugEntry(@"USERNAME ({0})", userName);
                            }

                            if (userInputForm.Settings[@"PASSWORD"] != null)
                            {
                                //--- Get Password
                                password = System.Convert.ToString(userInputForm.Settings[@"PASSWORD"]);
                                AddDebugEntry(@"PASSWORD ({0})", @"********");
                            }
                        }
                        else
                        {
                            //--- Cancel

                            cancel = true;
                        }
                    }
                    else
                    {
                        //--- Cancel

                        cancel = true;
                    }
                }
                else
                {
                    //--- Cancel

                    cancel = true;
                }

                if ( ! cancel)
                {
                    //--- Don't cancel the install below is process

                    //--- Check IIS Register Component Option
                    if (registerIIS)
                    {
                        //--- IIS To be configured

                        try
                        {
                            //--- Perform IIS configuration

                            AddLogEntry(@"Creating Virtual Folders");

                            //--- Genesis.FileHost
                            AddDebugEntry(@"Creating Genesis.FileHost Virtual Folder");
                            iisVDirCreate(
                                            @"Default Web Site",
                                            @"Genesis.FileHost",
                                            installPath + @"\Web\FileHost");

                            //--- Genesis.Management.Web
                            AddDebugEntry(@"Creating Genesis.Management.Web Virtual Folder");
                            iisVDirCreate(
                                            @"Default Web Site",
                                            @"Genesis.Management.Web",
                                            installPath + @"\Web\Management");

                            //--- Genesis.Web
                            AddDebugEntry(@"Creating Genesis.Web Virtual Folder");
                            iisVDirCreate(
                                            @"Default Web Site",
                                            @"Genesis.Web",
                                            installPath + @"\Web\Genesis");

                            //--- Genesis.WebServices
                            AddDebugEntry(@"Creating Genesis.WebServices Virtual Folder");
                            iisVDirCreate(
                                            @"Default Web Site",
                                            @"Genesis.WebServices",
                                            installPath + @"\Web Services\Genesis");
                        }
                        catch { }
                    }

                    //--------------------------------------------------------------------------------------------------
                    //--- Configure app.configs
                    //--------------------------------------------------------------------------------------------------

                    AddLogEntry(@"Modifying app.config files");

                    //--- Open app.config
                    AddDebugEntry(@"Modifying Genesis.Host.exe.config");
                    System.IO.StreamReader hostConfigReader;
                    hostConfigReader = System.IO.File.OpenText(installPath + @"\Host\Genesis.Host.exe.config");

                    //--- Read entire app.config
                    string hostConfig;
                    hostConfig = hostConfigReader.ReadToEnd();

                    //--- Close app.config
                    AddDebugEntry(@"Closing reader");
                    hostConfigReader.Close();


                    //--- Change path for WebService(s)
                    hostConfig = hostConfig.Replace(
                                                    @"http://localhost:1480/Genesis.WebService/",
                                                    @"http://localhost/Genesis.WebServices/");

                    //--- Save app.config
                    AddDebugEntry(@"Writing Genesis.Host.exe.config");
                    System.IO.FileStream hostConfigWriter;
                    hostConfigWriter = System.IO.File.Create(installPath + @"\Host\Genesis.Host.exe.config");

                    hostConfigWriter.Write(
                                                System.Text.Encoding.UTF8.GetBytes(hostConfig),
                                                0,
                                                System.Text.Encoding.UTF8.GetByteCount(hostConfig));

                    //--- Close app.config
                    AddDebugEntry(@"Closing Writer");
                    hostConfigWriter.Close();


                    //--------------------------------------------------------------------------------------------------
                    //--- Configure web.configs
                    //--------------------------------------------------------------------------------------------------

                    AddLogEntry(@"Modifying web.config files");

                    //--- Open web.config
                    AddDebugEntry(@"Opening Genesis.FileHost web.config");
                    System.IO.StreamReader webFileHostConfigReader;
                    webFileHostConfigReader = System.IO.File.OpenText(installPath + @"\Web\FileHost\web.config");

                    //--- Read entire web.config
                    string webFileHostConfig;
                    webFileHostConfig = webFileHostConfigReader.ReadToEnd();

                    //--- Close web.config
                    AddDebugEntry(@"Closing reader");
                    webFileHostConfigReader.Close();

                    if (sqlServer != string.Empty)
                    {
                        //--- Change connection string (Remote Database Server)

                        webFileHostConfig = webFileHostConfig.Replace(
                                                                        @"Server=VSQL01\SQL01;Initial Catalog=ZalsaRen.Genesis.Dev;Integrated Security=SSPI;",
                                                                        string.Format(
                                                                                        @"Server={0};Database={1};Integrated Security={2};uid={3};pwd={4};",
                                                                                        sqlServer,
                                                                                        @"Genesis",
                                                                                        @"false",
                                                                                        sqlUserName,
                                                                                        sqlPassword));
                    }


                    //--- Change path for File Host
                    webFileHostConfig = webFileHostConfig.Replace(
                                                                    @"http://localhost:1581/Genesis.FileHost/",
                                                                    @"http://localhost/Genesis.FileHost/");


                    //--- Save web.config
                    AddDebugEntry(@"Writing web.config");
                    System.IO.FileStream webFileHostConfigWriter;
                    webFileHostConfigWriter = System.IO.File.Create(installPath + @"\Web\FileHost\web.config");

                    webFileHostConfigWriter.Write(
                                                    System.Text.Encoding.UTF8.GetBytes(webFileHostConfig),
                                                    0,
                                                    System.Text.Encoding.UTF8.GetByteCount(webFileHostConfig));

                    //--- Close web.config
                    AddDebugEntry(@"Closing Writer");
                    webFileHostConfigWriter.Close();


                    //--- Open web.config
                    AddDebugEntry(@"Opening Genesis.WebServices web.config");
                    System.IO.StreamReader webServicesGenesisConfigReader;
                    webServicesGenesisConfigReader = System.IO.File.OpenText(installPath + @"\Web Services\Genesis\web.config");

                    //--- Read entire web.config
                    string webServicesGenesisConfig;
                    webServicesGenesisConfig = webServicesGenesisConfigReader.ReadToEnd();

                    //--- Close web.config
                    AddDebugEntry(@"Closing reader");
                    webServicesGenesisConfigReader.Close();

                    if (sqlServer != string.Empty)
                    {
                        //--- Change connection string (Remote Database Server)

                        webServicesGenesisConfig = webServicesGenesisConfig.Replace(
                                                                                        @"Server=VSQL01\SQL01;Initial Catalog=ZalsaRen.Genesis.Dev;Integrated Security=SSPI;",
                                                                                        string.Format(
                                                                                                        @"Server={0};Database={1};Integrated Security={2};uid={3};pwd={4};",
                                                                                                        sqlServer,
                                                                                                        @"Genesis",
                                                                                                        @"false",
                                                                                                        sqlUserName,
                                                                                                        sqlPassword));
                    }

                    //--- Change path for File Host
                    webServicesGenesisConfig = webServicesGenesisConfig.Replace(
                                                                                    @"http://localhost:1581/genesis.filehost/documents/",
                                                                                    @"http://localhost/genesis.filehost/documents/");

                    //--- And physical path to Documents
                    webServicesGenesisConfig = webServicesGenesisConfig.Replace(
                                                                                    @"C:\Development\VTFS01\Genesis\Code Project\Web\Genesis.FileHost\Documents\",
                                                                                    installPath + @"\Web\FileHost\Documents\");

                    //--- Save web.config
                    AddDebugEntry(@"Writing web.config");
                    System.IO.FileStream webServicesGenesisConfigWriter;
                    webServicesGenesisConfigWriter = System.IO.File.Create(installPath + @"\Web Services\Genesis\web.config");

                    webServicesGenesisConfigWriter.Write(
                                                            System.Text.Encoding.UTF8.GetBytes(webServicesGenesisConfig),
                                                            0,
                                                            System.Text.Encoding.UTF8.GetByteCount(webServicesGenesisConfig));

                    //--- Close web.config
                    AddDebugEntry(@"Closing Writer");
                    webServicesGenesisConfigWriter.Close();


                    //--- Open web.config
                    AddDebugEntry(@"Opening Genesis.Web web.config");
                    System.IO.StreamReader webGenesisConfigReader;
                    webGenesisConfigReader = System.IO.File.OpenText(installPath + @"\Web\Genesis\web.config");

                    //--- Read entire web.config
                    string webGenesisConfig;
                    webGenesisConfig = webGenesisConfigReader.ReadToEnd();

                    //--- Close web.config
                    AddDebugEntry(@"Closing reader");
                    webGenesisConfigReader.Close();

                    if (sqlServer != string.Empty)
                    {
                        //--- Change connection string (Remote Database Server)

                        webGenesisConfig = webGenesisConfig.Replace(
                                                                        @"Server=VSQL01\SQL01;Initial Catalog=ZalsaRen.Genesis.Dev;Integrated Security=SSPI;",
                                                                        string.Format(
                                                                                        @"Server={0};Database={1};Integrated Security={2};uid={3};pwd={4};",
                                                                                        sqlServer,
                                                                                        @"Genesis",
                                                                                        @"false",
                                                                                        sqlUserName,
                                                                                        sqlPassword));
                    }


                    //--- Change path for File Host
                    webGenesisConfig = webGenesisConfig.Replace(
                                                                    @"http://localhost:1581/Genesis.FileHost/",
                                                                    @"http://localhost/Genesis.FileHost/");

                    webGenesisConfig = webGenesisConfig.Replace(
                                                                    @"http://localhost:1581/genesis.filehost/documents/",
                                                                    @"http://localhost/genesis.filehost/documents/");

                    //--- Save web.config
                    AddDebugEntry(@"Writing web.config");
                    System.IO.FileStream webGenesisConfigWriter;
                    webGenesisConfigWriter = System.IO.File.Create(installPath + @"\Web\Genesis\web.config");

                    webGenesisConfigWriter.Write(
                                                    System.Text.Encoding.UTF8.GetBytes(webGenesisConfig),
                                                    0,
                                                    System.Text.Encoding.UTF8.GetByteCount(webGenesisConfig));

                    //--- Close web.config
                    AddDebugEntry(@"Closing Writer");
                    webGenesisConfigWriter.Close();


                    //--- Open web.config
                    AddDebugEntry(@"Opening Genesis.Management.Web web.config");
                    System.IO.StreamReader webManagementConfigReader;
                    webManagementConfigReader = System.IO.File.OpenText(installPath + @"\Web\Management\web.config");

                    //--- Read entire web.config
                    string webManagementConfig;
                    webManagementConfig = webManagementConfigReader.ReadToEnd();
                    AddDebugEntry(@"Content:	{0}", webManagementConfig);

                    //--- Close web.config
                    AddDebugEntry(@"Closing reader");
                    webManagementConfigReader.Close();


                    //--- Change path for WebService(s)
                    webManagementConfig = webManagementConfig.Replace(
                                                                        @"http://localhost:1480/Genesis.WebService/",
                                                                        @"http://localhost/Genesis.WebServices/");


                    //--- Save web.config
                    AddDebugEntry(@"Writing web.config");
                    System.IO.FileStream webManagementConfigWriter;
                    webManagementConfigWriter = System.IO.File.Create(installPath + @"\Web\Management\web.config");

                    webManagementConfigWriter.Write(
                                                    System.Text.Encoding.UTF8.GetBytes(webManagementConfig),
                                                    0,
                                                    System.Text.Encoding.UTF8.GetByteCount(webManagementConfig));

                    //--- Close web.config
                    AddDebugEntry(@"Closing Writer");
                    webManagementConfigWriter.Close();


                    //--------------------------------------------------------------------------------------------------
                    //--- Configure database
                    //--------------------------------------------------------------------------------------------------
                    if ((createDatabase) && (sqlServer != string.Empty))
                    {
                        AddLogEntry(@"Modifying database script");

                        //--- Open assemblies.sql
                        AddDebugEntry(@"Opening assemblies.sql");
                        System.IO.StreamReader scriptReader;
                        scriptReader = System.IO.File.OpenText(installPath + @"\Database\assemblies.sql");

                        //--- Read entire assemblies.sql
                        string script;
                        script = scriptReader.ReadToEnd();
                        AddDebugEntry(@"Content:	{0}", script);

                        //--- Close assemblies.sql
                        AddDebugEntry(@"Closing reader");
                        scriptReader.Close();


                        //--- Insert the install path
                        script = script.Replace(
                                                @"<%INSTALLPATH%>",
                                                installPath);


                        //--- Save assemblies.sql
                        AddDebugEntry(@"Writing web.config");
                        System.IO.FileStream scriptWriter;
                        scriptWriter = System.IO.File.Create(installPath + @"\Database\assemblies.sql");

                        scriptWriter.Write(
                                            System.Text.Encoding.UTF8.GetBytes(script),
                                            0,
                                            System.Text.Encoding.UTF8.GetByteCount(script));

                        //--- Close assemblies.sql
                        AddDebugEntry(@"Closing Writer");
                        scriptWriter.Close();


                        AddLogEntry(@"Executing database script");

                        System.Data.SqlClient.SqlConnection databaseConnection;

                        //--- Create and open database
                        AddDebugEntry(@"Opening SQL Database connection");
                        databaseConnection =
                                                new System.Data.SqlClient.SqlConnection(
                                                                                            string.Format(
                                                                                                            @"Server={0};Database={1};Integrated Security={2};uid={3};pwd={4};",
                                                                                                            sqlServer,
                                                                                                            @"master",
                                                                                                            @"false",
                                                                                                            sqlUserName,
                                                                                                            sqlPassword));
                        databaseConnection.Open();

                        try
                        {
                            //--- Execute database.sql
                            executeNonQuery(
                                                installPath + @"\Database\database.sql",
                                                databaseConnection);
                        }
                        catch
                        {
                            databaseConnection.Close();
                            throw;
                        }

                        //--- Close database
                        databaseConnection.Close();


                        //--- Create and open database
                        AddDebugEntry(@"Opening SQL Database connection");
                        databaseConnection =
                                                new System.Data.SqlClient.SqlConnection(
                                                                                            string.Format(
                                                                                                            @"Server={0};Database={1};Integrated Security={2};uid={3};pwd={4};",
                                                                                                            sqlServer,
                                                                                                            @"Genesis",
                                                                                                            @"false",
                                                                                                            sqlUserName,
                                                                                                            sqlPassword));
                        databaseConnection.Open();

                        try
                        {
                            //--- Execute tables.sql
                            executeNonQuery(
                                                installPath + @"\Database\tables.sql",
                                                databaseConnection);
                        }
                        catch
                        {
                            databaseConnection.Close();
                            throw;
                        }

                        try
                        {
                            //--- Execute assemblies.sql
                            executeNonQuery(
                                                installPath + @"\Database\assemblies.sql",
                                                databaseConnection);
                        }
                        catch
                        {
                            databaseConnection.Close();
                            throw;
                        }

                        try
                        {
                            //--- Execute storedprocedures.sql
                            executeNonQuery(
                                                installPath + @"\Database\storedprocedures.sql",
                                                databaseConnection);
                        }
                        catch
                        {
                            databaseConnection.Close();
                            throw;
                        }

                        try
                        {
                            //--- Execute data.sql
                            executeNonQuery(
                                                installPath + @"\Database\data.sql",
                                                databaseConnection);
                        }
                        catch
                        {
                            databaseConnection.Close();
                            throw;
                        }

                        //--- Close database
                        databaseConnection.Close();
                    }


                    //--------------------------------------------------------------------------------------------------
                    //--- Configure Directory Security
                    //--------------------------------------------------------------------------------------------------

                    //--------------------------------------------------------------------------------------------------
                    //--- Genesis Web
                    //--------------------------------------------------------------------------------------------------

                    //--- Write file permissions for Web folder
                    //--- Get Domain, User name
                    string thisDomain;
                    thisDomain = domain;
                    string thisUserName;
                    thisUserName = userName;

                    AddDebugEntry(
                                    @"Security Account:	{0}\{1}",
                                    domain,
                                    userName);

                    string thisFolderName;
                    thisFolderName = installPath + @"\Web\";

                    try
                    {
                        AddLogEntry(
                                                @"Setting Security on {0} for {1}\{2}",
                                                thisFolderName,
                                                domain,
                                                userName);

                        //--- Give Full Control to thisUserName
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        thisDomain + @"\" + thisUserName,
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"System");

                        //--- Give Full Control to SYSTEM
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"SYSTEM",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"Creator Owner");

                        //--- Give Full Control to CREATOR OWNER
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"CREATOR OWNER",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"Creator Owner");

                        //--- Give Full Control to the default IIS application pool
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"IIS AppPool\DefaultAppPool",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}



                    //--------------------------------------------------------------------------------------------------
                    //--- Genesis Web Services
                    //--------------------------------------------------------------------------------------------------

                    //--- Write file permissions for Web Services folder
                    //--- Get Domain, User name
                    thisDomain = domain;
                    thisUserName = userName;

                    AddDebugEntry(
                                    @"Security Account:	{0}\{1}",
                                    domain,
                                    userName);

                    thisFolderName = installPath + @"\Web Services\";

                    try
                    {
                        AddLogEntry(
                                                @"Setting Security on {0} for {1}\{2}",
                                                thisFolderName,
                                                domain,
                                                userName);

                        //--- Give Full Control to thisUserName
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        thisDomain + @"\" + thisUserName,
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"System");

                        //--- Give Full Control to SYSTEM
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"SYSTEM",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"Creator Owner");

                        //--- Give Full Control to CREATOR OWNER
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"CREATOR OWNER",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    //--------------------------------------------------------------------------------------------------
                    //--- Genesis Host
                    //--------------------------------------------------------------------------------------------------

                    //--- Write file permissions for Host folder
                    //--- Get Domain, User name
                    thisDomain = domain;
                    thisUserName = userName;

                    AddDebugEntry(
                                    @"Security Account:	{0}\{1}",
                                    domain,
                                    userName);

                    thisFolderName = installPath + @"\Host\";

                    try
                    {
                        AddLogEntry(
                                                @"Setting Security on {0} for {1}\{2}",
                                                thisFolderName,
                                                domain,
                                                userName);

                        //--- Give Full Control to thisUserName
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        thisDomain + @"\" + thisUserName,
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"System");

                        //--- Give Full Control to SYSTEM
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"SYSTEM",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}

                    try
                    {
                        AddDebugEntry(
                                        @"Setting Security on {0} for {1}",
                                        thisFolderName,
                                        @"Creator Owner");

                        //--- Give Full Control to CREATOR OWNER
                        AddDirectorySecurity(
                                                        thisFolderName,
                                                        @"CREATOR OWNER",
                                                        System.Security.AccessControl.FileSystemRights.FullControl,
                                                        System.Security.AccessControl.InheritanceFlags.ContainerInherit |
                                                        System.Security.AccessControl.InheritanceFlags.ObjectInherit,
                                                        System.Security.AccessControl.PropagationFlags.InheritOnly,
                                                        System.Security.AccessControl.AccessControlType.Allow);
                    }
                    catch {}
                }
                else
                {
                    //--- User Cancelled

                    throw new Exception("User Input error");
                }

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                if (debug)
                {
                    //--- Show Install Log

                    Forms.Debug debugForm;
                    debugForm = new Forms.Debug();
                    debugForm.richTextBox.Text = debugLog.ToString();
                    debugForm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                //--- Display Exception

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Message",
                                ex.Message);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Source",
                                ex.Source);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Stack Trace",
                                ex.StackTrace);

                if (ex.InnerException != null)
                {
                    //--- InnserException exists

                    processInnerException(ex.InnerException);
                }

                //--- Show Install Log

                Forms.Debug debugForm;
                debugForm = new Forms.Debug();
                debugForm.richTextBox.Text = debugLog.ToString();
                debugForm.ShowDialog();

                throw;
            }
        }
        #region executeNonQuery method
        /// <summary>
        /// Executes a SQL script file, one batch per GO line
        /// </summary>
        protected void executeNonQuery(
                                            string filePath,
                                            System.Data.SqlClient.SqlConnection connection)
        {
            AddDebugEntry(
                            @"{0} {1}",
                            @"Opening",
                            new System.IO.FileInfo(filePath).Name);

            System.IO.StreamReader file;
            file = System.IO.File.OpenText(filePath);

            AddDebugEntry(@"Creating String Builder");
            System.Text.StringBuilder commandTextAsSB;
            commandTextAsSB = new System.Text.StringBuilder();


            try
            {
                while (file.Peek() != -1)
                {
                    //--- Get a line
                    string text;
                    text = file.ReadLine();

                    if (text.Trim().ToUpperInvariant() != @"GO")
                    {
                        commandTextAsSB.AppendLine(text);
                    }

                    //--- Check for GO command, or for the last batch at the end of the file
                    if (text.Trim().ToUpperInvariant() == @"GO" ||
                        (file.Peek() == -1 && commandTextAsSB.ToString().Trim().Length > 0))
                    {
                        //--- We can execute the command

                        AddDebugEntry(
                                        @"{0}:		{1}",
                                        @"CommandText",
                                        commandTextAsSB.ToString());

                        AddDebugEntry(@"Creating SQL Database command");
                        System.Data.SqlClient.SqlCommand sqlCommand;
                        sqlCommand = new System.Data.SqlClient.SqlCommand(commandTextAsSB.ToString(), connection);

                        //--- Execute the command
                        AddLogEntry(
                                        @"{0}{1}{2}:	{3}",
                                        @"Executing SQL Database command",
                                        System.Environment.NewLine,
                                        @"from",
                                        new System.IO.FileInfo(filePath).Name);
                        sqlCommand.ExecuteNonQuery();


                        //--- Reset the StringBuilder
                        AddDebugEntry(@"Creating String Builder");
                        commandTextAsSB = new System.Text.StringBuilder();
                    }
                }
            }
            finally
            {
                AddDebugEntry(@"Closing reader");
                file.Close();
            }
        }
        #endregion

        #region processInnerException method
        /// <summary>
        /// Logs the details of an inner exception and of its own inner exceptions
        /// </summary>
        protected void processInnerException(System.Exception InnerException)
        {
            AddDebugEntry(@"================================================================================");

            AddDebugEntry(
                            @"{0}:		{1}",
                            "Message",
                            InnerException.Message);

            AddDebugEntry(
                            @"{0}:		{1}",
                            "Source",
                            InnerException.Source);

            AddDebugEntry(
                            @"{0}:		{1}",
                            "Stack Trace",
                            InnerException.StackTrace);

            if (InnerException.InnerException != null)
            {
                //--- InnserException exists

                processInnerException(InnerException.InnerException);
            }
        }
        #endregion

        #region iisVDirCreate method
        /// <summary>
        /// Creates an IIS Virtual Directory;
        /// will also create an Application Pool for the Genesis
        /// framework, if one doesn't already exist
        /// </summary>
        protected void iisVDirCreate(
                                                string WebSiteName,
                                                string VirtualDirectoryName,
                                                string PhysicalPath)
        {
            AddLogEntry(@"Configuring Internet Information Services");

            AddDebugEntry(
                            @"{0} ({1}, {2}, {3})",
                            @"iisVDirCreate executed",
                            WebSiteName,
                            VirtualDirectoryName,
                            PhysicalPath);

            // 1) Connect to the IIS Service
            AddDebugEntry(@"Connecting to the IIS Service");
            IIsManager.IIsService appSrv;
            appSrv = new IIsManager.IIsService();
            AddDebugEntry(@"Connected");


            //--- Attempt to find our objects in IIS
            IIsManager.IIsApplicationPool tmpAppPool;
            tmpAppPool = null;

            IIsManager.IIsSite tmpSite;
            tmpSite = null;

            IIsManager.IIsVirtualDirectory tmpVDir;
            tmpVDir = null;

            AddDebugEntry(
                            @"{0} ({1})",
                            @"Searching for Web Site",
                            WebSiteName);

            //-- Enumerate Web Sites
            foreach (IIsManager.IIsSite webSite in appSrv.Sites)
            {
                if (webSite.Description == WebSiteName)
                {
                    //--- Save the Web Site
                    tmpSite = webSite;
                    AddDebugEntry(
                                    @"{0} ({1})",
                                    @"Found Web Site",
                                    WebSiteName);
                    break;
                }
            }

            if (tmpSite != null)
            {
                // 2) Search for Genesis Application Pool
                AddDebugEntry(@"Searching for Genesis Application Pool");

                //-- Enumerate Application Pools
                foreach (IIsManager.IIsApplicationPool appPool in appSrv.ApplicationPools)
                {
                    if (appPool.Id == genesisApplicationPoolName)
                    {
                        //--- found it
                        tmpAppPool = appPool;
                        AddDebugEntry(@"Found Genesis Application Pool");
                        break;
                    }
                }

                // 3) Create the Application Pool?
                if (tmpAppPool == null)
                {
                    //--- Not found, create it

                    AddDebugEntry(@"Genesis Application Pool NOT found!");

                    AddDebugEntry(@"Creating Genesis Application Pool");
                    tmpAppPool = appSrv.AddAppPool(genesisApplicationPoolName);
                }

                AddDebugEntry(
                                @"{0} ({1})",
                                @"Searching for Virtual Directory",
                                VirtualDirectoryName);

                // 4) Search for Virtual Directory
                //-- Enumerate Virtual Directories
                foreach (IIsManager.IIsVirtualDirectory vDir in tmpSite.VirtualDirectories)
                {
                    if (vDir.Name == VirtualDirectoryName)
                    {
                        //--- found it
                        tmpVDir = vDir;
                        AddDebugEntry(
                                        @"{0} ({1})",
                                        @"Found Virtual Directory",
                                        VirtualDirectoryName);
                        break;
                    }
                }

                // 5) Create the Virtual Directory?
                if (tmpVDir == null)
                {
                    //--- Not found

                    AddDebugEntry(@"Virtual Directory NOT found!");

                    AddDebugEntry(
                                    @"{0} ({1})",
                                    @"Creating Virtual Directory",
                                    VirtualDirectoryName);
                    tmpVDir = tmpSite.AddVirtualDirectory(
                                                            VirtualDirectoryName,
                                                            PhysicalPath);
                }

                AddDebugEntry(@"Setting Virtual Directory Access Permissions");
                tmpVDir.AccessPermissions = IIsManager.AccessPermissionFlags.AccessRead |
                                            IIsManager.AccessPermissionFlags.AccessWrite |
                                            IIsManager.AccessPermissionFlags.AccessExecute |
                                            IIsManager.AccessPermissionFlags.AccessScript;

                AddDebugEntry(@"Set Virtual Directory Authentication Methods");
                tmpVDir.AuthenticationMethods = IIsManager.AuthenticationFlags.AuthNTLM;
            }
        }
        #endregion

        /// <summary>
        /// Called when Uninstall is invoked
        /// </summary>
        public override void Uninstall(System.Collections.IDictionary savedState)
        {
            AddDebugEntry(@"Executing Install base method");
            base.Uninstall(savedState);
            AddDebugEntry(@"Done");

            try
            {
                AddLogEntry(@"Uninstalling from your computer, please wait...");


                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }
            }
            catch (Exception ex)
            {
                //--- Display Exception

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Message",
                                ex.Message);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Source",
                                ex.Source);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Stack Trace",
                                ex.StackTrace);

                if (ex.InnerException != null)
                {
                    //--- InnserException exists

                    processInnerException(ex.InnerException);
                }

                //--- Show Install Log
                Forms.Debug debugForm;
                debugForm = new Forms.Debug();
                debugForm.richTextBox.Text = debugLog.ToString();
                debugForm.ShowDialog();

                throw;
            }
        }
        #region iisVDirDelete method
        /// <summary>
        /// Searches IIS for the web site holding the virtual directory
        /// </summary>
        protected void iisVDirDelete(
                                                string WebSiteName,
                                                string VirtualDirectoryName)
        {
            AddDebugEntry(
                            @"{0} ({1}, {2})",
                            @"iisVDirDelete executed",
                            WebSiteName,
                            VirtualDirectoryName);

            // 1) Connect to the IIS Service
            AddDebugEntry(@"Connecting to the IIS Service");
            IIsManager.IIsService appSrv;
            appSrv = new IIsManager.IIsService();
            AddDebugEntry(@"Connected");


            AddDebugEntry(
                            @"{0} ({1})",
                            @"Searching for Web Site",
                            WebSiteName);

            //-- Enumerate Web Sites
            foreach (IIsManager.IIsSite webSite in appSrv.Sites)
            {
                if (webSite.Description == WebSiteName)
                {
                    //--- Found the Web Site
                    AddDebugEntry(
                                    @"{0} ({1})",
                                    @"Found Web Site",
                                    WebSiteName);
                    break;
                }
            }
        }
        #endregion


        #region AddDirectorySecurity method
        /// <summary>
        /// This method demonstrates basic use of the filesystem rule classes.
        /// It allows you to add a FileSystemAccessRule to a directory.
        /// </summary>
        /// <param name="FileName">A Directory</param>
        /// <param name="Account">Name of the account</param>
        /// <param name="Rights">What the account is allowed to do</param>
        /// <param name="ControlType">Allow or Deny</param>
        public static void AddDirectorySecurity(
                                                    string FileName,
                                                    string Account,
                                                    System.Security.AccessControl.FileSystemRights Rights,
                                                    System.Security.AccessControl.InheritanceFlags Inheritance,
                                                    System.Security.AccessControl.PropagationFlags Propogation,
                                                    System.Security.AccessControl.AccessControlType ControlType)
        {
            //--- Create a new DirectoryInfo object
            System.IO.DirectoryInfo dInfo;
            dInfo = new System.IO.DirectoryInfo(FileName);

            //--- Get a DirectorySecurity object that represents 
            //--- the current security settings.
            System.Security.AccessControl.DirectorySecurity dSecurity;
            dSecurity = dInfo.GetAccessControl();

            //--- Add the FileSystemAccessRule to the 
            //--- security settings. 
            dSecurity.AddAccessRule(
                                        new System.Security.AccessControl.FileSystemAccessRule(
                                                                                                    Account,
                                                                                                    Rights,
                                                                                                    Inheritance,
                                                                                                    Propogation,
                                                                                                    ControlType));

            //--- Set the new access settings.
            dInfo.SetAccessControl(dSecurity);
        }
        #endregion

        #region RemoveDirectorySecurity method
        /// <summary>
        /// This method demonstrates basic use of the filesystem 
        /// rule classes. It allows you to remove permissions.
        /// </summary>
        /// <param name="FileName">A Directory</param>
        /// <param name="Account">Name of the account</param>
        /// <param name="Rights">What the account is allowed to do</param>
        /// <param name="ControlType">Allow or Deny</param>
        public static void RemoveDirectorySecurity(
                                                        string FileName,
                                                        string Account,
                                                        System.Security.AccessControl.FileSystemRights Rights,
                                                        System.Security.AccessControl.AccessControlType ControlType)
        {
            //--- Create a new DirectoryInfo object
            System.IO.DirectoryInfo dInfo;
            dInfo = new System.IO.DirectoryInfo(FileName);

            //--- Get a DirectorySecurity object that represents 
            //--- the current security settings.
            System.Security.AccessControl.DirectorySecurity dSecurity;
            dSecurity = dInfo.GetAccessControl();

            //--- Remove the FileSystemAccessRule from the 
            //--- security settings. 
            dSecurity.RemoveAccessRule(
                                        new System.Security.AccessControl.FileSystemAccessRule(
                                                                                                    Account,
                                                                                                    Rights,
                                                                                                    ControlType));

            //--- Set the new access settings.
            dInfo.SetAccessControl(dSecurity);
        }
        #endregion

        #region RemoveInheritablePermissons method
        /// <summary>
        /// Removes inheritable permissions from specified directory
        /// </summary>
        /// <param name="FileName">A Directory</param>
        public static void RemoveInheritablePermissons(string FileName)
        {
            //--- Create a new DirectoryInfo object
            System.IO.DirectoryInfo dInfo;
            dInfo = new System.IO.DirectoryInfo(FileName);

            //--- Get a DirectorySecurity object that represents 
            //--- the current security settings.
            System.Security.AccessControl.DirectorySecurity dSecurity;
            dSecurity = dInfo.GetAccessControl();

            //--- Set AccessRuleProtection
            dSecurity.SetAccessRuleProtection(true, false);

            //--- Set the new access settings.
            dInfo.SetAccessControl(dSecurity);
        }
        #endregion



        /// <summary>
        /// Called when Commit is invoked
        /// </summary>
        public override void Commit(System.Collections.IDictionary savedState)
        {
            AddDebugEntry(@"Executing Install base method");
            base.Commit(savedState);
            AddDebugEntry(@"Done");

            try
            {
                AddLogEntry(@"Committing installation to your computer, please wait...");


                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }


                AddDebugEntry(@"Creating User Input form");
                Forms.UserInput userInputForm;
                userInputForm = new Forms.UserInput();

                AddDebugEntry(@"Creating Commit control");
                Forms.Controls.Commit commitControl;
                commitControl = new Forms.Controls.Commit();
                userInputForm.LoadUserInputControl(commitControl);

                AddDebugEntry(@"Showing User Input form");
                System.Windows.Forms.DialogResult result;
                result = userInputForm.ShowDialog();


                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }
            }
            catch (Exception ex)
            {
                //--- Display Exception

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Message",
                                ex.Message);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Source",
                                ex.Source);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Stack Trace",
                                ex.StackTrace);

                if (ex.InnerException != null)
                {
                    //--- InnserException exists

                    processInnerException(ex.InnerException);
                }

                //--- Show Install Log
                Forms.Debug debugForm;
                debugForm = new Forms.Debug();
                debugForm.richTextBox.Text = debugLog.ToString();
                debugForm.ShowDialog();

                throw;
            }
        }

        /// <summary>
        /// Called when Rollback is invoked
        /// </summary>
        public override void Rollback(System.Collections.IDictionary savedState)
        {
            AddDebugEntry(@"Executing Install base method");
            base.Rollback(savedState);
            AddDebugEntry(@"Done");

            try
            {
                AddLogEntry(@"Rolling back installation from your computer, please wait...");


                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }


                AddDebugEntry(@"Creating User Input form");
                Forms.UserInput userInputForm;
                userInputForm = new Forms.UserInput();

                AddDebugEntry(@"Creating Commit control");
                Forms.Controls.Rollback rollbackControl;
                rollbackControl = new Forms.Controls.Rollback();
                userInputForm.LoadUserInputControl(rollbackControl);

                AddDebugEntry(@"Showing User Input form");
                System.Windows.Forms.DialogResult result;
                result = userInputForm.ShowDialog();


                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }
            }
            catch (Exception ex)
            {
                //--- Display Exception

                if (progress.Visible)
                {
                    //--- Progress is visible, hide it

                    progress.Hide();
                }

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Message",
                                ex.Message);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Source",
                                ex.Source);

                AddDebugEntry(
                                @"{0}:		{1}",
                                "Stack Trace",
                                ex.StackTrace);

                if (ex.InnerException != null)
                {
                    //--- InnserException exists

                    processInnerException(ex.InnerException);
                }

                //--- Show Install Log
                Forms.Debug debugForm;
                debugForm = new Forms.Debug();
                debugForm.richTextBox.Text = debugLog.ToString();
                debugForm.ShowDialog();

                throw;
            }
        }
    }
    #endregion
}
