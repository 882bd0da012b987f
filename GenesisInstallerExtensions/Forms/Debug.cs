/*
 * A window that shows text in a read-only box; callers fill the public richTextBox, and pressing
 * Close or Enter ends ShowDialog with OK.
 */
using System.Windows.Forms;

namespace Genesis.Installer.Extensions.Forms
{
    /// <summary>
    /// Shows the installer's log.
    /// </summary>
    public class Debug : Form
    {
        public Debug()
        {
            InitializeComponent();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.richTextBox = new System.Windows.Forms.RichTextBox();
            this.closeButton = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // richTextBox
            // 
            this.richTextBox.Location = new System.Drawing.Point(12, 12);
            this.richTextBox.Name = "richTextBox";
            this.richTextBox.ReadOnly = true;
            this.richTextBox.Size = new System.Drawing.Size(576, 347);
            this.richTextBox.TabIndex = 0;
            // 
            // closeButton
            // 
            this.closeButton.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.closeButton.Location = new System.Drawing.Point(513, 365);
            this.closeButton.Name = "closeButton";
            this.closeButton.Size = new System.Drawing.Size(75, 23);
            this.closeButton.TabIndex = 1;
            this.closeButton.Text = "Close";
            // 
            // Debug
            // 
            this.AcceptButton = this.closeButton;
            this.ClientSize = new System.Drawing.Size(600, 400);
            this.Controls.Add(this.richTextBox);
            this.Controls.Add(this.closeButton);
            this.Name = "Debug";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Installation log";
            this.ResumeLayout(false);

        }
        #endregion

        public System.Windows.Forms.RichTextBox richTextBox;
        private System.Windows.Forms.Button closeButton;
    }
}
