/*
 * A fixed-size dialog form that subclasses inherit. It has no maximize or minimize box, is centred
 * on its parent and is kept out of the taskbar. It carries a host reference and a list of named
 * page properties that subclasses look up by name.
 */
using System.ComponentModel;
using System.Collections.Generic;
using System.Windows.Forms;
using Genesis.Common.Interfaces;
using Genesis.Common.Classes;

namespace Genesis.Client.Common.Classes
{
    public class DialogBase : Form
    {
        protected IHost host;
        protected List<PageProperty> pageProperties;
        IContainer components = null;

        public DialogBase()
        {
            InitializeComponent();

            pageProperties = new List<PageProperty>();
        }

        public IHost Host
        {
            get { return host; }
            set { host = value; }
        }

        public List<PageProperty> PageProperties
        {
            get { return pageProperties; }
            set { pageProperties = value; }
        }

        /// <summary>
        /// This is a linear scan with an exact, case-sensitive match on Name. It returns the first
        /// match, so when names repeat, later entries are never found. It returns null when nothing
        /// matches or the list is empty.
        /// </summary>
        protected PageProperty getPageProperty(string PropertyName)
        {
            for (int Index = 0; Index < pageProperties.Count; Index++)
            {
                if (pageProperties[Index].Name == PropertyName)
                {
                    return pageProperties[Index];
                }
            }
            return null;
        }

        protected override void Dispose(bool Disposing)
        {
            if (Disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(Disposing);
        }

        #region Windows Form Designer generated code
        void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // DialogBase
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(494, 368);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "DialogBase";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Title Not Set";
            this.ResumeLayout(false);

        }
        #endregion

    }
}
