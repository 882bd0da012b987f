using System;
using Genesis.Client.Common.Classes;
using Genesis.Common.Classes;

namespace Genesis.Client.Common.Forms
{
    /// <summary>
    /// The window commands open in the host: it shows the page named by its "Url" page property
    /// and tells the host which gallery group lists it.
    /// </summary>
    public class WebBrowser : DialogBase
    {
        protected string galleryGroupName;
        protected string galleryGroupText;

        public WebBrowser()
        {
            InitializeComponent();
        }

        public string GalleryGroupName
        {
            get { return galleryGroupName; }
            set { galleryGroupName = value; }
        }

        /// <summary>
        /// HTML: the group name, a line break, then the page title in bold.
        /// </summary>
        public string GalleryGroupText
        {
            get { return galleryGroupText; }
            set { galleryGroupText = value; }
        }

        /// <summary>
        /// Opens the first "Url" page property, so it must be added before this call.
        /// </summary>
        public void Navigate()
        {
            string url = Convert.ToString(getPageProperty("Url").Value);
            this.Text = url;
            webBrowser.Navigate(url);
        }

        #region Windows Form Designer generated code
        void InitializeComponent()
        {
            this.webBrowser = new System.Windows.Forms.WebBrowser();
            this.SuspendLayout();
            // 
            // webBrowser
            // 
            this.webBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.webBrowser.MinimumSize = new System.Drawing.Size(20, 20);
            this.webBrowser.Name = "webBrowser";
            this.webBrowser.TabIndex = 0;
            // 
            // WebBrowser
            // 
            this.Controls.Add(this.webBrowser);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.MaximizeBox = true;
            this.MinimizeBox = true;
            this.Name = "WebBrowser";
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.WebBrowser webBrowser;
    }
}
