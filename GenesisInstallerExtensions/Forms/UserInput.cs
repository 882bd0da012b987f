/*
 * A modal dialog that shows one Base page at a time in inputPanel. OK has the current page write
 * its values into the settings Hashtable and then closes with OK; Cancel closes without storing
 * anything. Because settings is never cleared, values from successive pages add up, and a later
 * page overwrites an earlier key of the same name.
 */
using System;
using System.Collections;
using System.Windows.Forms;

namespace Genesis.Installer.Extensions.Forms
{
    /// <summary>
    /// The installer's dialog: it shows one input control at a time, and OK keeps that control's
    /// values in Settings.
    /// </summary>
    public class UserInput : Form
    {
        protected Controls.Base userInputControl;
        protected Hashtable settings;

        public UserInput()
        {
            InitializeComponent();

            settings = new Hashtable();
        }

        /// <summary>
        /// The values the controls kept, by name; null for a name that none of them set.
        /// </summary>
        public Hashtable Settings
        {
            get { return settings; }
        }

        /// <summary>
        /// Shows UserInputControl in place of the one shown before.
        /// </summary>
        public void LoadUserInputControl(Controls.Base UserInputControl)
        {
            inputPanel.Controls.Clear();
            // A page must be loaded before the user can press OK, since okButton_Click calls into
            // this field.
            userInputControl = UserInputControl;
            userInputControl.Dock = DockStyle.Fill;
            inputPanel.Controls.Add(userInputControl);
        }

        private void okButton_Click(object sender, EventArgs e)
        {
            userInputControl.StoreSettings(settings);
            // Setting DialogResult on a form shown by ShowDialog closes it and returns OK.
            this.DialogResult = DialogResult.OK;
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.inputPanel = new System.Windows.Forms.Panel();
            this.okButton = new System.Windows.Forms.Button();
            this.cancelButton = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // inputPanel
            // 
            this.inputPanel.Location = new System.Drawing.Point(12, 12);
            this.inputPanel.Name = "inputPanel";
            this.inputPanel.Size = new System.Drawing.Size(396, 150);
            this.inputPanel.TabIndex = 0;
            // 
            // okButton
            // 
            this.okButton.Location = new System.Drawing.Point(252, 172);
            this.okButton.Name = "okButton";
            this.okButton.Size = new System.Drawing.Size(75, 23);
            this.okButton.TabIndex = 1;
            this.okButton.Text = "OK";
            this.okButton.Click += new System.EventHandler(this.okButton_Click);
            // 
            // cancelButton
            // 
            this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cancelButton.Location = new System.Drawing.Point(333, 172);
            this.cancelButton.Name = "cancelButton";
            this.cancelButton.Size = new System.Drawing.Size(75, 23);
            this.cancelButton.TabIndex = 2;
            this.cancelButton.Text = "Cancel";
            // 
            // UserInput
            // 
            this.AcceptButton = this.okButton;
            this.CancelButton = this.cancelButton;
            this.ClientSize = new System.Drawing.Size(420, 207);
            this.Controls.Add(this.inputPanel);
            this.Controls.Add(this.okButton);
            this.Controls.Add(this.cancelButton);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "UserInput";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Genesis Smart Client Framework";
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.Panel inputPanel;
        private System.Windows.Forms.Button okButton;
        private System.Windows.Forms.Button cancelButton;
    }
}
