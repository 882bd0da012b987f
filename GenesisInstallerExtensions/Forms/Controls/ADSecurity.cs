/*
 * An input page for the UserInput dialog that asks for a domain, a user name and a password; on
 * OK, Base.StoreSettings keeps each text box's text under its Name: DOMAIN, USERNAME or PASSWORD.
 */
namespace Genesis.Installer.Extensions.Forms.Controls
{
    /// <summary>
    /// The Windows account that is given full control of the installed folders.
    /// </summary>
    public class ADSecurity : Base
    {
        public ADSecurity()
        {
            InitializeComponent();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.domainLabel = new System.Windows.Forms.Label();
            this.DOMAIN = new System.Windows.Forms.TextBox();
            this.userNameLabel = new System.Windows.Forms.Label();
            this.USERNAME = new System.Windows.Forms.TextBox();
            this.passwordLabel = new System.Windows.Forms.Label();
            this.PASSWORD = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // domainLabel
            // 
            this.domainLabel.Location = new System.Drawing.Point(3, 6);
            this.domainLabel.Name = "domainLabel";
            this.domainLabel.Size = new System.Drawing.Size(120, 20);
            this.domainLabel.TabIndex = 0;
            this.domainLabel.Text = "Domain";
            // 
            // DOMAIN
            // 
            this.DOMAIN.Location = new System.Drawing.Point(130, 3);
            this.DOMAIN.Name = "DOMAIN";
            this.DOMAIN.Size = new System.Drawing.Size(250, 20);
            this.DOMAIN.TabIndex = 1;
            // 
            // userNameLabel
            // 
            this.userNameLabel.Location = new System.Drawing.Point(3, 36);
            this.userNameLabel.Name = "userNameLabel";
            this.userNameLabel.Size = new System.Drawing.Size(120, 20);
            this.userNameLabel.TabIndex = 2;
            this.userNameLabel.Text = "User name";
            // 
            // USERNAME
            // 
            this.USERNAME.Location = new System.Drawing.Point(130, 33);
            this.USERNAME.Name = "USERNAME";
            this.USERNAME.Size = new System.Drawing.Size(250, 20);
            this.USERNAME.TabIndex = 3;
            // 
            // passwordLabel
            // 
            this.passwordLabel.Location = new System.Drawing.Point(3, 66);
            this.passwordLabel.Name = "passwordLabel";
            this.passwordLabel.Size = new System.Drawing.Size(120, 20);
            this.passwordLabel.TabIndex = 4;
            this.passwordLabel.Text = "Password";
            // 
            // PASSWORD
            // 
            this.PASSWORD.Location = new System.Drawing.Point(130, 63);
            this.PASSWORD.Name = "PASSWORD";
            this.PASSWORD.Size = new System.Drawing.Size(250, 20);
            this.PASSWORD.TabIndex = 5;
            this.PASSWORD.UseSystemPasswordChar = true;
            // 
            // ADSecurity
            // 
            this.Controls.Add(this.domainLabel);
            this.Controls.Add(this.DOMAIN);
            this.Controls.Add(this.userNameLabel);
            this.Controls.Add(this.USERNAME);
            this.Controls.Add(this.passwordLabel);
            this.Controls.Add(this.PASSWORD);
            this.Name = "ADSecurity";
            this.Size = new System.Drawing.Size(396, 150);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        private System.Windows.Forms.Label domainLabel;
        private System.Windows.Forms.TextBox DOMAIN;
        private System.Windows.Forms.Label userNameLabel;
        private System.Windows.Forms.TextBox USERNAME;
        private System.Windows.Forms.Label passwordLabel;
        private System.Windows.Forms.TextBox PASSWORD;
    }
}
