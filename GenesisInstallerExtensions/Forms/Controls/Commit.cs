/*
 * A message-only page for the UserInput dialog; having no check box or text box, it adds nothing
 * to Settings.
 */
namespace Genesis.Installer.Extensions.Forms.Controls
{
    public class Commit : Base
    {
        public Commit()
        {
            InitializeComponent();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.messageLabel = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // messageLabel
            // 
            this.messageLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.messageLabel.Name = "messageLabel";
            this.messageLabel.TabIndex = 0;
            this.messageLabel.Text = "The Genesis Smart Client Framework installation was committed.";
            // 
            // Commit
            // 
            this.Controls.Add(this.messageLabel);
            this.Name = "Commit";
            this.Size = new System.Drawing.Size(396, 150);
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.Label messageLabel;
    }
}
