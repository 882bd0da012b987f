/*
 * A centred status window with no control box, so the user cannot close it; UpdateStatus formats
 * the text, sets it and paints it at once.
 */
using System.Windows.Forms;

namespace Genesis.Installer.Extensions.Forms
{
    /// <summary>
    /// A small window with a status line, shown while the installer works.
    /// </summary>
    public class Progress : Form
    {
        public Progress()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Shows the formatted status.
        /// </summary>
        public void UpdateStatus(string StatusFormatString, params object[] Parameters)
        {
            // For example, "Copying {0} of {1}" with 3 and 10 shows "Copying 3 of 10"; a
            // placeholder with no matching parameter makes string.Format throw FormatException.
            statusLabel.Text = string.Format(StatusFormatString, Parameters);
            // installutil runs no message loop, so the window is painted here.
            this.Refresh();
            Application.DoEvents();
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.statusLabel = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // statusLabel
            // 
            this.statusLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.statusLabel.Name = "statusLabel";
            this.statusLabel.Padding = new System.Windows.Forms.Padding(12);
            this.statusLabel.TabIndex = 0;
            // 
            // Progress
            // 
            this.ClientSize = new System.Drawing.Size(420, 80);
            this.ControlBox = false;
            this.Controls.Add(this.statusLabel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "Progress";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Genesis Smart Client Framework";
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.Label statusLabel;
    }
}
