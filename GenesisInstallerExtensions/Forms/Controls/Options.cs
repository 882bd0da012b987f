/*
 * Three check boxes for the UserInput dialog; on OK, Base.StoreSettings keeps each one's Checked
 * value as a bool under CREATEDATABASE, REGISTERIIS or DEBUG. All start unchecked, so each stores
 * false unless ticked.
 */
namespace Genesis.Installer.Extensions.Forms.Controls
{
    /// <summary>
    /// What the installation does besides writing the configuration files.
    /// </summary>
    public class Options : Base
    {
        public Options()
        {
            InitializeComponent();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.CREATEDATABASE = new System.Windows.Forms.CheckBox();
            this.REGISTERIIS = new System.Windows.Forms.CheckBox();
            this.DEBUG = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // CREATEDATABASE
            // 
            this.CREATEDATABASE.Location = new System.Drawing.Point(3, 3);
            this.CREATEDATABASE.Name = "CREATEDATABASE";
            this.CREATEDATABASE.Size = new System.Drawing.Size(380, 24);
            this.CREATEDATABASE.TabIndex = 0;
            this.CREATEDATABASE.Text = "Create the Genesis database";
            // 
            // REGISTERIIS
            // 
            this.REGISTERIIS.Location = new System.Drawing.Point(3, 33);
            this.REGISTERIIS.Name = "REGISTERIIS";
            this.REGISTERIIS.Size = new System.Drawing.Size(380, 24);
            this.REGISTERIIS.TabIndex = 1;
            this.REGISTERIIS.Text = "Register the web folders with Internet Information Services";
            // 
            // DEBUG
            // 
            this.DEBUG.Location = new System.Drawing.Point(3, 63);
            this.DEBUG.Name = "DEBUG";
            this.DEBUG.Size = new System.Drawing.Size(380, 24);
            this.DEBUG.TabIndex = 2;
            this.DEBUG.Text = "Show the installation log when done";
            // 
            // Options
            // 
            this.Controls.Add(this.CREATEDATABASE);
            this.Controls.Add(this.REGISTERIIS);
            this.Controls.Add(this.DEBUG);
            this.Name = "Options";
            this.Size = new System.Drawing.Size(396, 150);
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.CheckBox CREATEDATABASE;
        private System.Windows.Forms.CheckBox REGISTERIIS;
        private System.Windows.Forms.CheckBox DEBUG;
    }
}
