/*
 * Runs a modal sign-in dialog. The user types a username and password, and entering the
 * application list queries the applications those credentials reach; the login button then asks
 * the security provider for a session. On success, a row with the application, user and session
 * identifiers goes into a table that the constructor adds to the caller's shared DataSet, and the
 * username is saved to local settings to prefill the next run. Focus and Leave handlers set the
 * order of steps and turn the login button on and off. Failed attempts are counted so that the
 * fourth one closes the dialog with Cancel, and closing fades the window out before hiding it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using Genesis.Common.Interfaces;
using Genesis.Client.Security.Classes;

namespace Genesis.Host.Forms
	{
	public class LoginForm : Office2007Form, IDataContainer, Genesis.Client.Host.Interfaces.ILogin
	{
		#region Members
        /// <summary>
        /// Shared DataSet from the caller. The constructor adds applicationTable to the instance
        /// passed in there, and AuthenticateUser or the GlobalDataSet setter can later swap this
        /// reference without moving that table.
        /// </summary>
        protected System.Data.DataSet globalDataSet;
        /// <summary>
        /// Created on the first login attempt and reused for every later attempt on this form.
        /// </summary>
        protected SecurityProvider securityProvider;
        /// <summary>
        /// Counts failed attempts on this form instance and is only ever incremented, so it carries
        /// across repeated AuthenticateUser calls.
        /// </summary>
        protected int incorrectLoginCount;
        /// <summary>
        /// Receives one row per successful login, filled in loginButton_Click.
        /// </summary>
        protected DataTable applicationTable;

        #endregion Members

        #region LoginForm generated code

        /// <summary>
        /// Required designer variable.
        /// </summary>
		private System.ComponentModel.IContainer components;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
                components.Dispose();
			}
			base.Dispose(disposing);
		}

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LoginForm));
            this.loginButton = new DevComponents.DotNetBar.ButtonX();
            this.cancelButton = new DevComponents.DotNetBar.ButtonX();
            this.headerPanel = new DevComponents.DotNetBar.PanelEx();
            this.userPictureBox = new System.Windows.Forms.PictureBox();
            this.subcaptionLabel = new System.Windows.Forms.Label();
            this.captionLabel = new System.Windows.Forms.Label();
            this.imageList = new System.Windows.Forms.ImageList(this.components);
            this.optionsPanel = new DevComponents.DotNetBar.ExpandablePanel();
            this.propertyGrid = new System.Windows.Forms.PropertyGrid();
            this.loginPanel = new DevComponents.DotNetBar.PanelEx();
            this.applicationComboBox = new DevComponents.DotNetBar.Controls.ComboBoxEx();
            this.passwordTextBox = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.usernameTextBox = new DevComponents.DotNetBar.Controls.TextBoxX();
            this.optionsButton = new DevComponents.DotNetBar.ButtonX();
            this.headerPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.userPictureBox)).BeginInit();
            this.optionsPanel.SuspendLayout();
            this.loginPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // loginButton
            // 
            this.loginButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.loginButton.ColorTable = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground;
            this.loginButton.Enabled = false;
            this.loginButton.Location = new System.Drawing.Point(305, 231);
            this.loginButton.Name = "loginButton";
            this.loginButton.Size = new System.Drawing.Size(75, 23);
            this.loginButton.TabIndex = 3;
            this.loginButton.Text = "Login";
            this.loginButton.Click += new System.EventHandler(this.loginButton_Click);
            // 
            // cancelButton
            // 
            this.cancelButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.cancelButton.ColorTable = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground;
            this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cancelButton.Location = new System.Drawing.Point(224, 231);
            this.cancelButton.Name = "cancelButton";
            this.cancelButton.Size = new System.Drawing.Size(75, 23);
            this.cancelButton.TabIndex = 4;
            this.cancelButton.TabStop = false;
            this.cancelButton.Text = "Cancel";
            // 
            // headerPanel
            // 
            this.headerPanel.CanvasColor = System.Drawing.SystemColors.Control;
            this.headerPanel.ColorScheme.ItemDesignTimeBorder = System.Drawing.Color.Black;
            this.headerPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.headerPanel.Controls.Add(this.userPictureBox);
            this.headerPanel.Controls.Add(this.subcaptionLabel);
            this.headerPanel.Controls.Add(this.captionLabel);
            this.headerPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.headerPanel.Location = new System.Drawing.Point(0, 0);
            this.headerPanel.Name = "headerPanel";
            this.headerPanel.Size = new System.Drawing.Size(392, 78);
            this.headerPanel.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.headerPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.headerPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.headerPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.headerPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.headerPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.headerPanel.Style.GradientAngle = 90;
            this.headerPanel.TabIndex = 2;
            // 
            // userPictureBox
            // 
            this.userPictureBox.Location = new System.Drawing.Point(325, 7);
            this.userPictureBox.Name = "userPictureBox";
            this.userPictureBox.Size = new System.Drawing.Size(64, 64);
            this.userPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.userPictureBox.TabIndex = 3;
            this.userPictureBox.TabStop = false;
            // 
            // subcaptionLabel
            // 
            this.subcaptionLabel.AutoSize = true;
            this.subcaptionLabel.Location = new System.Drawing.Point(12, 25);
            this.subcaptionLabel.Name = "subcaptionLabel";
            this.subcaptionLabel.Size = new System.Drawing.Size(298, 26);
            this.subcaptionLabel.TabIndex = 1;
            this.subcaptionLabel.Text = "Provide your login credentials below and click the login button\r\nto sign in to th" +
                "e system";
            // 
            // captionLabel
            // 
            this.captionLabel.AutoSize = true;
            this.captionLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.captionLabel.Location = new System.Drawing.Point(3, 9);
            this.captionLabel.Name = "captionLabel";
            this.captionLabel.Size = new System.Drawing.Size(107, 16);
            this.captionLabel.TabIndex = 0;
            this.captionLabel.Text = "Genesis Login";
            // 
            // imageList
            // 
            this.imageList.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList.ImageStream")));
            this.imageList.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList.Images.SetKeyName(0, "lock.ico");
            // 
            // optionsPanel
            // 
            this.optionsPanel.CanvasColor = System.Drawing.SystemColors.Control;
            this.optionsPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.optionsPanel.Controls.Add(this.propertyGrid);
            this.optionsPanel.Expanded = false;
            this.optionsPanel.ExpandedBounds = new System.Drawing.Rectangle(15, 88, 365, 132);
            this.optionsPanel.Location = new System.Drawing.Point(15, 88);
            this.optionsPanel.Name = "optionsPanel";
            this.optionsPanel.Size = new System.Drawing.Size(365, 26);
            this.optionsPanel.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.optionsPanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground;
            this.optionsPanel.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2;
            this.optionsPanel.Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile;
            this.optionsPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder;
            this.optionsPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText;
            this.optionsPanel.Style.GradientAngle = 90;
            this.optionsPanel.TabIndex = 3;
            this.optionsPanel.TitleStyle.Alignment = System.Drawing.StringAlignment.Center;
            this.optionsPanel.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground;
            this.optionsPanel.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2;
            this.optionsPanel.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.optionsPanel.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.optionsPanel.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.optionsPanel.TitleStyle.GradientAngle = 90;
            this.optionsPanel.TitleText = "Options";
            // 
            // propertyGrid
            // 
            this.propertyGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.propertyGrid.HelpVisible = false;
            this.propertyGrid.Location = new System.Drawing.Point(0, 26);
            this.propertyGrid.Name = "propertyGrid";
            this.propertyGrid.Size = new System.Drawing.Size(365, 0);
            this.propertyGrid.TabIndex = 1;
            this.propertyGrid.ToolbarVisible = false;
            // 
            // loginPanel
            // 
            this.loginPanel.CanvasColor = System.Drawing.SystemColors.Control;
            this.loginPanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007;
            this.loginPanel.Controls.Add(this.applicationComboBox);
            this.loginPanel.Controls.Add(this.passwordTextBox);
            this.loginPanel.Controls.Add(this.usernameTextBox);
            this.loginPanel.Location = new System.Drawing.Point(15, 120);
            this.loginPanel.Name = "loginPanel";
            this.loginPanel.Padding = new System.Windows.Forms.Padding(3, 3, 3, 3);
            this.loginPanel.Size = new System.Drawing.Size(365, 100);
            this.loginPanel.Style.Alignment = System.Drawing.StringAlignment.Center;
            this.loginPanel.Style.BackColor1.Color = System.Drawing.Color.White;
            this.loginPanel.Style.BackColor2.Color = System.Drawing.Color.White;
            this.loginPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine;
            this.loginPanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder;
            this.loginPanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText;
            this.loginPanel.Style.GradientAngle = 90;
            this.loginPanel.TabIndex = 4;
            // 
            // applicationComboBox
            // 
            this.applicationComboBox.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.applicationComboBox.DisplayMember = "Text";
            this.applicationComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.applicationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.applicationComboBox.FormattingEnabled = true;
            this.applicationComboBox.Location = new System.Drawing.Point(6, 72);
            this.applicationComboBox.Name = "applicationComboBox";
            this.applicationComboBox.Size = new System.Drawing.Size(353, 21);
            this.applicationComboBox.TabIndex = 2;
            this.applicationComboBox.WatermarkText = "Enter username and press tab";
            this.applicationComboBox.Leave += new System.EventHandler(this.applicationComboBox_Leave);
            this.applicationComboBox.Enter += new System.EventHandler(this.applicationComboBox_Enter);
            // 
            // passwordTextBox
            // 
            this.passwordTextBox.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.passwordTextBox.Border.Class = "TextBoxBorder";
            this.passwordTextBox.Location = new System.Drawing.Point(6, 39);
            this.passwordTextBox.Name = "passwordTextBox";
            this.passwordTextBox.PasswordChar = '*';
            this.passwordTextBox.Size = new System.Drawing.Size(353, 20);
            this.passwordTextBox.TabIndex = 1;
            this.passwordTextBox.UseSystemPasswordChar = true;
            this.passwordTextBox.WatermarkText = "Enter your password";
            this.passwordTextBox.Enter += new System.EventHandler(this.textBoxEnter);
            this.passwordTextBox.Leave += new System.EventHandler(this.textBoxLeave);
            // 
            // usernameTextBox
            // 
            this.usernameTextBox.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.usernameTextBox.Border.Class = "TextBoxBorder";
            this.usernameTextBox.Location = new System.Drawing.Point(6, 6);
            this.usernameTextBox.Name = "usernameTextBox";
            this.usernameTextBox.Size = new System.Drawing.Size(353, 20);
            this.usernameTextBox.TabIndex = 0;
            this.usernameTextBox.WatermarkText = "Enter your username";
            this.usernameTextBox.Enter += new System.EventHandler(this.textBoxEnter);
            this.usernameTextBox.Leave += new System.EventHandler(this.textBoxLeave);
            // 
            // optionsButton
            // 
            this.optionsButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton;
            this.optionsButton.ColorTable = DevComponents.DotNetBar.eButtonColor.MagentaWithBackground;
            this.optionsButton.Location = new System.Drawing.Point(15, 231);
            this.optionsButton.Name = "optionsButton";
            this.optionsButton.Size = new System.Drawing.Size(75, 23);
            this.optionsButton.TabIndex = 5;
            this.optionsButton.Text = "Options";
            this.optionsButton.Click += new System.EventHandler(this.optionsButton_Click);
            // 
            // LoginForm
            // 
            this.AcceptButton = this.loginButton;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = cancelButton;
            this.ClientSize = new System.Drawing.Size(392, 266);
            this.ControlBox = false;
            this.Controls.Add(this.optionsButton);
            this.Controls.Add(this.optionsPanel);
            this.Controls.Add(this.loginPanel);
            this.Controls.Add(this.headerPanel);
            this.Controls.Add(this.cancelButton);
            this.Controls.Add(this.loginButton);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "LoginForm";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Genesis Login";
            this.Shown += new System.EventHandler(this.LoginForm_Shown);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.LoginForm_FormClosing);
            this.Load += new System.EventHandler(this.LoginForm_Load);
            this.headerPanel.ResumeLayout(false);
            this.headerPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.userPictureBox)).EndInit();
            this.optionsPanel.ResumeLayout(false);
            this.loginPanel.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion



		#endregion

		#region Constructors

		public LoginForm(System.Data.DataSet GlobalDataSet)
			{
			InitializeComponent();

            #region Application Lookup Table

            // The table name must not already be in the passed DataSet, because DataSet.Tables.Add
            // throws DuplicateNameException on a repeated name.
            applicationTable = new DataTable("Active_Application");

            DataColumn applicationGuidColumn = new DataColumn("ApplicationGuid", typeof(Guid));
            DataColumn applicationNameColumn = new DataColumn("ApplicationName", typeof(string));
            DataColumn userGuidColumn = new DataColumn("UserGuid", typeof(Guid));
            DataColumn userNameColumn = new DataColumn("UserName", typeof(string));
            DataColumn subscriberConfigurationIdColumn = new DataColumn("SubscriberConfigurationId", typeof(int));
            DataColumn sourceConfigurationIdColumn = new DataColumn("SourceConfigurationId", typeof(int));
            DataColumn subscriberUserIdColumn = new DataColumn("SubscriberUserId", typeof(int));
            DataColumn sessionGuidColumn = new DataColumn("SessionGuid", typeof(Guid));

            applicationTable.Columns.Add(applicationGuidColumn);
            applicationTable.Columns.Add(applicationNameColumn);
            applicationTable.Columns.Add(userGuidColumn);
            applicationTable.Columns.Add(userNameColumn);
            applicationTable.Columns.Add(subscriberConfigurationIdColumn);
            applicationTable.Columns.Add(sourceConfigurationIdColumn);
            applicationTable.Columns.Add(subscriberUserIdColumn);
            applicationTable.Columns.Add(sessionGuidColumn);

			globalDataSet = GlobalDataSet;
            globalDataSet.Tables.Add(applicationTable);

            #endregion

            // load local settings
            settings = new Genesis.Host.Properties.Settings();
            if (settings.LastUser != null)
                usernameTextBox.Text = settings.LastUser;
            // Runs the DevelopmentSettings setter, which either fills the options grid and
            // credentials or hides the options panel and shrinks the form. It runs after LastUser,
            // so a development user name replaces the saved one.
            DevelopmentSettings = settings.Development;
			}

		#endregion Constructors

        #region Methods

        /// <summary>
        /// Shows the login dialog; the user is signed in when it ends with OK.
        /// </summary>
        public bool AuthenticateUser(System.Data.DataSet GlobalDataSet)
        {
            globalDataSet = GlobalDataSet;
            // ShowDialog blocks until the dialog closes, so the DialogResult read next is the one
            // set by the login, failure-limit or cancel path.
            FadeIn();
            return this.DialogResult == DialogResult.OK;
        }

        public void FadeIn()
        {
            // Opacity goes back to full before showing, because FadeOut leaves it at zero when the
            // same form is shown again.
            this.Opacity = 1;
            this.ShowDialog();
        }

        public void FadeOut()
        {
            try
            {
                // Ten steps of 0.1 with 15 ms pauses take about 150 ms. DoEvents repaints between
                // steps because the loop runs on the UI thread.
                for (int i = 0; i < 10; i++)
                {
                    this.Opacity -= .1f;
                    Application.DoEvents();
                    System.Threading.Thread.Sleep(15);
                }
                // Forced to zero so the end state does not depend on rounding in the repeated
                // float subtraction.
                this.Opacity = 0;
                this.Hide();
            }
            catch (System.Exception ex)
            {
                Genesis.Client.Common.Classes.ExceptionHandler.HandleException(ex);
            }
        }

        #endregion Methods

        #region Event Handling

        private void LoginForm_Load(object sender, EventArgs e)
        {
            // set the lock icon for loggin in
            userPictureBox.Image = imageList.Images[0];
        }

        private void loginButton_Click(object sender, EventArgs e)
        {
            try
            {
                if (applicationComboBox.Enabled)
                {
                    // attempt to authorize user, using application's guid
                    // returns sessionGuid
                    if (securityProvider == null)
                        securityProvider = new SecurityProvider();

                    // SelectedValue is the ApplicationGuid column, set as ValueMember in
                    // populateApplications. With nothing selected the unboxing cast throws and the
                    // catch block below resets the form. An empty Guid back means the credentials
                    // were refused.
                    Guid sessionGuid =
                        securityProvider.AuthorizeUser(
                        usernameTextBox.Text,
                        passwordTextBox.Text,
                        (Guid)applicationComboBox.SelectedValue);

                    // if a non-empty GUID is returned, then login was successfull, otherwise,
                    // inform user
                    if (!sessionGuid.Equals(Guid.Empty))
                    {
                        // successful login, so set application guid and user name globals
                        DataRow applicationRow = applicationTable.NewRow();
                        // SelectedItem is a DataRowView because the list is bound to the DataTable
                        // built in populateApplications.
                        applicationRow["ApplicationGuid"] = ((DataRowView)applicationComboBox.SelectedItem)["ApplicationGuid"];
                        applicationRow["ApplicationName"] = ((DataRowView)applicationComboBox.SelectedItem)["ApplicationName"];
                        // The user's Guid is looked up from the Security_Session row matching the
                        // returned session Guid. A null result fails the cast and lands in the
                        // catch block.
                        applicationRow["UserGuid"] = (Guid)new Genesis.Client.Common.Classes.GenesisProvider().ExecuteScalar(
                                                        "SELECT UserGuid FROM Security_Session WHERE SessionGuid = @SessionGuid ",
                                                        "GenesisConnectionString",
                                                        Genesis.Client.Common.WebService.Genesis.CommandType.Text,
                                                        "UserGuidTable",
                                                        Genesis.Client.Common.Classes.DataParameterFactory.CreateParameter("@SessionGuid", sessionGuid));
                        applicationRow["UserName"] = usernameTextBox.Text;
                        applicationRow["SessionGuid"] = sessionGuid;
                        applicationTable.Rows.Add(applicationRow);
                        // exit as success!
                        this.DialogResult = DialogResult.OK;
                        // save settings for nex time
                        settings.LastUser = usernameTextBox.Text;
                        settings.Save();
                        // Setting DialogResult on the modal dialog ends ShowDialog once this
                        // handler returns, which raises FormClosing and its fade-out.
                        this.Hide();
                    }
                    else
                    {
                        // incorrect login details
                        incorrectLoginCount++;
                        // Only the password is cleared; the username and the bound application
                        // list stay, so a retry needs just the password again.
                        passwordTextBox.Text = "";
                        passwordTextBox.Focus();
                        string msg = "Your username or password is incorrect.";
                        // With the count at 1, 2 or 3 the message offers a retry. At 4 it does
                        // not, and the check below closes the dialog with Cancel, so
                        // AuthenticateUser returns false.
                        if (incorrectLoginCount <= 3)
                            msg += " Please try again.";

                        MessageBox.Show(msg, "Login error", MessageBoxButtons.OK, MessageBoxIcon.Error);

                        if (incorrectLoginCount > 3)
                        {
                            this.DialogResult = DialogResult.Cancel;
                            this.Hide();
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Any failure in the attempt, including the casts above, clears both fields,
                // disables the login button and unbinds the list. The user must then re-enter
                // credentials and repopulate the applications.
                Genesis.Client.Common.Classes.ExceptionHandler.HandleException(ex);

                // reset text in textboxes, disable button
    			usernameTextBox.Text = "";
                passwordTextBox.Text = "";
                loginButton.Enabled = false;
                applicationComboBox.DataSource = null;
                usernameTextBox.Focus();
            }
        }

        private void LoginForm_Shown(object sender, EventArgs e)
        {
            this.Focus();
            // Puts the caret in the username box once the dialog is displayed, even when settings
            // prefilled it.
            usernameTextBox.Focus();
        }

        public System.Data.DataSet GlobalDataSet
        {
            get { return globalDataSet; }
            set { globalDataSet = value; }
        }

        public void SaveGlobalDataSet()
        {
            // The relative path resolves against the process's current directory, so save and load
            // must run with the same working directory.
            globalDataSet.WriteXml("datastore.xml");
        }

        public void LoadGlobalDataSet()
        {
            // Reads into the current DataSet instance, so rows already in its tables are kept
            // alongside those read.
            globalDataSet.ReadXml("datastore.xml");
        }

        private void textBoxEnter(object sender, EventArgs e)
        {
            // Selecting existing text on entry lets a prefilled username or password be replaced
            // just by typing.
            if (((TextBox)sender).Text.Length > 0)
                ((TextBox)sender).SelectAll();
        }

        private void applicationComboBox_Leave(object sender, EventArgs e)
        {
            loginButton.Focus();
        }

        #endregion Event Handling

        #region Methods

        protected void populateApplications()
        {
            try
            {
                // DataSource is cleared before Items.Clear below, because WinForms does not allow
                // Items to change while a data source is bound.
                if (applicationComboBox.DataSource != null)
                    applicationComboBox.DataSource = null;

                applicationComboBox.WatermarkText = "Populating, please wait...";
                // Paints the waiting watermark before the query blocks the UI thread.
                System.Windows.Forms.Application.DoEvents();

                Genesis.Client.Common.Classes.GenesisProvider genesisProvider = new Genesis.Client.Common.Classes.GenesisProvider();
                // The query is filtered by username and password, so the list shows every
                // application any of this user's roles can reach only to someone who knows the
                // password. DISTINCT removes duplicates when several roles grant the same
                // application.
                DataTable table = genesisProvider.ExecuteTable(
                    "select distinct ma.applicationGuid, ma.applicationname from module_application ma inner join security_applicationrole sar on sar.applicationguid = ma.applicationguid inner join security_userrole sur on sur.roleguid = sar.roleguid inner join security_user su on su.userguid = sur.userguid where su.username = @username and su.password = @password",
                    "GenesisConnectionString",
                    Genesis.Client.Common.WebService.Genesis.CommandType.Text,
                    "ApplicationLookup",
                    Genesis.Client.Common.Classes.DataParameterFactory.CreateParameter("@username", usernameTextBox.Text),
                    Genesis.Client.Common.Classes.DataParameterFactory.CreateParameter("@password", passwordTextBox.Text));

                applicationComboBox.Items.Clear();
                applicationComboBox.DataSource = table;
                applicationComboBox.DisplayMember = "ApplicationName";
                applicationComboBox.ValueMember = "ApplicationGuid";
                System.Windows.Forms.Application.DoEvents();

                // Enabled here and disabled again below when the result is empty, so the button
                // ends up on only when at least one application came back.
                loginButton.Enabled = true;

                // decide whether to set pulsing ot focus...
                if (table.Rows.Count >= 1)
                {
                    loginButton.Pulse(5);
                }
                else
                {
                    loginButton.Enabled = false;
                    applicationComboBox.DataSource = null;
                    applicationComboBox.WatermarkText = "No applications found for this username and password";
                    System.Windows.Forms.Application.DoEvents();
                }

            }
            catch (Exception ex)
            {
                // On a failed query the list is unbound and focus returns to the username. Tabbing
                // back into the list runs the query again.
                applicationComboBox.DataSource = null;
                applicationComboBox.WatermarkText = "An error occured. Press Tab to retry.";
                System.Windows.Forms.Application.DoEvents();
                usernameTextBox.Focus();
                MessageBox.Show(ex.Message);
            }
        }

       private void textBoxLeave(object sender, EventArgs e)
        {
            // Three cases. Leaving the username with no list bound only updates the watermark.
            // Leaving the password with a list bound enables and focuses the login button. Any
            // other leave, such as leaving the username while an earlier list is still bound,
            // disables the button.
            if (sender == usernameTextBox &&
                applicationComboBox.DataSource == null)
            {
                applicationComboBox.WatermarkText = "Enter your password and press tab";
                return;
            }
            if (sender == passwordTextBox &&
                applicationComboBox.DataSource != null)
            {
                loginButton.Enabled = true;
                loginButton.Focus();
                return;
            }
            else
                loginButton.Enabled = false;
        }

        private void LoginForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            FadeOut();
        }

        /// <summary>
        /// Entering the list is the step that runs the query, and only with a non-empty username;
        /// otherwise any earlier binding is kept.
        /// </summary>
        private void applicationComboBox_Enter(object sender, EventArgs e)
        {
            // first populate
            if (usernameTextBox.Text.Length > 0)
                populateApplications();

            // if this form was populated, continue
            if (applicationComboBox.DataSource != null)
            {
                // if one Applications found, move on
                if (((DataTable)applicationComboBox.DataSource).Rows.Count == 1)
                {
                    // With exactly one application there is nothing to choose, so focus skips to
                    // the login button. With several, the else branch drops the list open.
                    loginButton.Focus();
                }
                else
                {
                    applicationComboBox.DroppedDown = true;
                }
            }
            else
            {

                // No list is bound, because the username was empty, no applications matched or the
                // query failed. The username is cleared and the Options button pulses.
                usernameTextBox.Text = "";
                usernameTextBox.Focus();
                optionsButton.Pulse();

            }
        }

        #endregion Methods

        #region Properties

        /// <summary>
        /// Backed by the property grid's SelectedObject rather than a field, so edits made in the
        /// grid are what the getter returns.
        /// </summary>
        public Genesis.Host.Classes.DevelopmentSettings DevelopmentSettings
        {
            get { return ((Genesis.Host.Classes.DevelopmentSettings)propertyGrid.SelectedObject); }
            set
            {
                propertyGrid.SelectedObject = value;
                if (propertyGrid.SelectedObject != null)
                {
                    optionsPanel.Visible = true;
                    Genesis.Host.Classes.DevelopmentSettings settings = ((Genesis.Host.Classes.DevelopmentSettings)propertyGrid.SelectedObject);
                    // The password is prefilled only when a user name is also set.
                    if (settings.UserName != null)
                    {
                        usernameTextBox.Text = settings.UserName;
                        if (settings.Password != null)
                            passwordTextBox.Text = settings.Password;
                    }
                    usernameTextBox.Focus();
                }
                else
                {
                    optionsPanel.Visible = false;
                    // With the designer layout, optionsPanel.Top 88 minus loginPanel.Top 120 gives
                    // -32. The login panel moves up to 88, the three buttons rise by 32 and the
                    // form becomes 32 pixels shorter.
                    int dif = optionsPanel.Top - loginPanel.Top;
                    loginPanel.Top = optionsPanel.Top;
                    loginButton.Top += dif;
                    cancelButton.Top += dif;
                    optionsButton.Top += dif;
                    this.Height += dif;
                }
            }
        }

        private void optionsButton_Click(object sender, EventArgs e)
        {
            using (OptionsForm optionsForm = new OptionsForm())
            {
                optionsForm.ShowDialog();
            }
        }

        #endregion Properties

        private System.Windows.Forms.ImageList imageList;
        private DevComponents.DotNetBar.ButtonX loginButton;
        private DevComponents.DotNetBar.ButtonX cancelButton;
        private DevComponents.DotNetBar.PanelEx headerPanel;
        private System.Windows.Forms.Label subcaptionLabel;
        private System.Windows.Forms.Label captionLabel;
        private System.Windows.Forms.PictureBox userPictureBox;
        private DevComponents.DotNetBar.ExpandablePanel optionsPanel;
        private DevComponents.DotNetBar.PanelEx loginPanel;
        private System.Windows.Forms.PropertyGrid propertyGrid;
        private DevComponents.DotNetBar.Controls.ComboBoxEx applicationComboBox;
        private DevComponents.DotNetBar.Controls.TextBoxX passwordTextBox;
        private DevComponents.DotNetBar.Controls.TextBoxX usernameTextBox;
        private DevComponents.DotNetBar.ButtonX optionsButton;

        /// <summary>
        /// Local user settings loaded in the constructor. LastUser is written back after each
        /// successful login.
        /// </summary>
        Genesis.Host.Properties.Settings settings;
        }
	}
