/*
 * A borderless, centred startup window with three labels for the application name, the title and
 * the status. Each Update method sets its label and then repaints at once through RefreshWindow.
 * ShowSplashForm also repaints right after Show, so the window can be shown, changed and hidden
 * several times before any message loop runs.
 */
using System.Windows.Forms;
using Genesis.Client.Host.Interfaces;

namespace Genesis.Host.Forms
{
    /// <summary>
    /// The startup screen: the application's name, a title and what the program is doing.
    /// </summary>
    public class SplashForm : Form, ISplashForm
    {
        public SplashForm()
        {
            InitializeComponent();
        }

        #region ISplashForm Members

        public void RefreshWindow()
        {
            // The program has no message loop yet, so the window is painted here.
            this.Refresh();
            // DoEvents also handles any other queued messages, such as input, before the caller
            // goes on.
            Application.DoEvents();
        }

        public void ShowSplashForm()
        {
            this.Show();
            RefreshWindow();
        }

        public void HideSplashForm()
        {
            this.Hide();
        }

        public void UpdateSplashStatus(string SplashStatus)
        {
            statusLabel.Text = SplashStatus;
            RefreshWindow();
        }

        public void UpdateApplicationName(string ApplicationName)
        {
            applicationNameLabel.Text = ApplicationName;
            RefreshWindow();
        }

        public void UpdateTitle(string Title)
        {
            // The title goes to both the window caption and titleLabel; the caption itself is not
            // drawn, since the form has no border.
            this.Text = Title;
            titleLabel.Text = Title;
            RefreshWindow();
        }

        #endregion

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.applicationNameLabel = new System.Windows.Forms.Label();
            this.titleLabel = new System.Windows.Forms.Label();
            this.statusLabel = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // applicationNameLabel
            // 
            this.applicationNameLabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 20F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.applicationNameLabel.Location = new System.Drawing.Point(20, 30);
            this.applicationNameLabel.Name = "applicationNameLabel";
            this.applicationNameLabel.Size = new System.Drawing.Size(360, 40);
            this.applicationNameLabel.TabIndex = 0;
            // 
            // titleLabel
            // 
            this.titleLabel.Location = new System.Drawing.Point(22, 75);
            this.titleLabel.Name = "titleLabel";
            this.titleLabel.Size = new System.Drawing.Size(358, 20);
            this.titleLabel.TabIndex = 1;
            // 
            // statusLabel
            // 
            this.statusLabel.ForeColor = System.Drawing.SystemColors.GrayText;
            this.statusLabel.Location = new System.Drawing.Point(22, 150);
            this.statusLabel.Name = "statusLabel";
            this.statusLabel.Size = new System.Drawing.Size(358, 20);
            this.statusLabel.TabIndex = 2;
            // 
            // SplashForm
            // 
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(400, 200);
            this.Controls.Add(this.applicationNameLabel);
            this.Controls.Add(this.titleLabel);
            this.Controls.Add(this.statusLabel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "SplashForm";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.Label applicationNameLabel;
        private System.Windows.Forms.Label titleLabel;
        private System.Windows.Forms.Label statusLabel;
    }
}
