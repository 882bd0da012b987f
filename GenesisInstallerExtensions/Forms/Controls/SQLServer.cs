/*
 * An input page for the UserInput dialog that asks for a SQL Server name, a user name and a
 * password; on OK, Base.StoreSettings keeps each text box's text under its Name: SQLSERVER,
 * SQLUSERNAME or SQLPASSWORD.
 */
namespace Genesis.Installer.Extensions.Forms.Controls
{
    /// <summary>
    /// The SQL Server that gets the Genesis database, and the login to it.
    /// </summary>
    public class SQLServer : Base
    {
        public SQLServer()
        {
            InitializeComponent();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.sqlServerLabel = new System.Windows.Forms.Label();
            this.SQLSERVER = new System.Windows.Forms.TextBox();
            this.sqlUserNameLabel = new System.Windows.Forms.Label();
            this.SQLUSERNAME = new System.Windows.Forms.TextBox();
            this.sqlPasswordLabel = new System.Windows.Forms.Label();
            this.SQLPASSWORD = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // sqlServerLabel
            // 
            this.sqlServerLabel.Location = new System.Drawing.Point(3, 6);
            this.sqlServerLabel.Name = "sqlServerLabel";
            this.sqlServerLabel.Size = new System.Drawing.Size(120, 20);
            this.sqlServerLabel.TabIndex = 0;
            this.sqlServerLabel.Text = "SQL Server";
            // 
            // SQLSERVER
            // 
            this.SQLSERVER.Location = new System.Drawing.Point(130, 3);
            this.SQLSERVER.Name = "SQLSERVER";
            this.SQLSERVER.Size = new System.Drawing.Size(250, 20);
            this.SQLSERVER.TabIndex = 1;
            // 
            // sqlUserNameLabel
            // 
            this.sqlUserNameLabel.Location = new System.Drawing.Point(3, 36);
            this.sqlUserNameLabel.Name = "sqlUserNameLabel";
            this.sqlUserNameLabel.Size = new System.Drawing.Size(120, 20);
            this.sqlUserNameLabel.TabIndex = 2;
            this.sqlUserNameLabel.Text = "User name";
            // 
            // SQLUSERNAME
            // 
            this.SQLUSERNAME.Location = new System.Drawing.Point(130, 33);
            this.SQLUSERNAME.Name = "SQLUSERNAME";
            this.SQLUSERNAME.Size = new System.Drawing.Size(250, 20);
            this.SQLUSERNAME.TabIndex = 3;
            // 
            // sqlPasswordLabel
            // 
            this.sqlPasswordLabel.Location = new System.Drawing.Point(3, 66);
            this.sqlPasswordLabel.Name = "sqlPasswordLabel";
            this.sqlPasswordLabel.Size = new System.Drawing.Size(120, 20);
            this.sqlPasswordLabel.TabIndex = 4;
            this.sqlPasswordLabel.Text = "Password";
            // 
            // SQLPASSWORD
            // 
            this.SQLPASSWORD.Location = new System.Drawing.Point(130, 63);
            this.SQLPASSWORD.Name = "SQLPASSWORD";
            this.SQLPASSWORD.Size = new System.Drawing.Size(250, 20);
            this.SQLPASSWORD.TabIndex = 5;
            this.SQLPASSWORD.UseSystemPasswordChar = true;
            // 
            // SQLServer
            // 
            this.Controls.Add(this.sqlServerLabel);
            this.Controls.Add(this.SQLSERVER);
            this.Controls.Add(this.sqlUserNameLabel);
            this.Controls.Add(this.SQLUSERNAME);
            this.Controls.Add(this.sqlPasswordLabel);
            this.Controls.Add(this.SQLPASSWORD);
            this.Name = "SQLServer";
            this.Size = new System.Drawing.Size(396, 150);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        private System.Windows.Forms.Label sqlServerLabel;
        private System.Windows.Forms.TextBox SQLSERVER;
        private System.Windows.Forms.Label sqlUserNameLabel;
        private System.Windows.Forms.TextBox SQLUSERNAME;
        private System.Windows.Forms.Label sqlPasswordLabel;
        private System.Windows.Forms.TextBox SQLPASSWORD;
    }
}
