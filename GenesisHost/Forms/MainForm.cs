/*
 * Builds the host window from what the ModuleProvider returns: the constructor first maps each
 * command Guid to a loaded ICommand class, then builds menus whose bar items carry a command Guid
 * in their Tag. Clicking an item looks that Guid up in commandTypes, creates the command, gives it
 * this form as host and runs it. Command windows come back through CreateWindow, which makes them
 * MDI children and lists them in the Windows menu until they close. A bar item whose command class
 * was not found does nothing when clicked.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Genesis.Client.Common.Classes;
using Genesis.Client.Module.Classes;
using Genesis.Common.Attributes;
using Genesis.Common.Interfaces;
using Genesis.Common.Tools;

namespace Genesis.Host.Forms
{
    /// <summary>
    /// The host's main window: its menus are the ribbons, ribbon bars and bar items that the server
    /// grants the session, and the windows of the commands open inside it.
    /// </summary>
    public class MainForm : Form, IHost
    {
        protected GlobalDataSetFunctions globalDataSetFunctions;
        protected ModuleProvider moduleProvider;
        /// <summary>
        /// Maps a command Guid to the class that implements it; it is filled by loadCommands and
        /// read by barItem_Click, and a later row with the same Guid replaces an earlier one.
        /// </summary>
        protected Dictionary<Guid, Type> commandTypes;

        public MainForm(DataSet GlobalDataSet)
        {
            InitializeComponent();

            globalDataSetFunctions = new GlobalDataSetFunctions(GlobalDataSet);
            moduleProvider = new ModuleProvider();
            commandTypes = new Dictionary<Guid, Type>();
            // loadCommands runs first so that commandTypes is complete before any menu item exists
            // to be clicked; a failure while loading assemblies is not caught here and leaves the
            // constructor.
            loadCommands();
            loadMenus();
        }

        #region IHost Members

        /// <summary>
        /// Opens the window inside this one and lists it under its gallery group in the Windows menu.
        /// </summary>
        public void CreateWindow(Form Window)
        {
            // Only the WebBrowser window type can name a gallery group; any other form, or a
            // browser with an empty group name, is listed directly under Windows.
            Genesis.Client.Common.Forms.WebBrowser browser = Window as Genesis.Client.Common.Forms.WebBrowser;
            ToolStripMenuItem groupItem = windowsMenuItem;
            if (browser != null && !string.IsNullOrEmpty(browser.GalleryGroupName))
            {
                // The group item's Name is the group name, so ContainsKey finds a group made by an
                // earlier call, and windows of the same group share one submenu.
                if (!windowsMenuItem.DropDownItems.ContainsKey(browser.GalleryGroupName))
                {
                    windowsMenuItem.DropDownItems.Add(new ToolStripMenuItem(browser.GalleryGroupName) { Name = browser.GalleryGroupName });
                }
                groupItem = (ToolStripMenuItem)windowsMenuItem.DropDownItems[browser.GalleryGroupName];
            }
            ToolStripMenuItem windowItem = new ToolStripMenuItem(Window.Text);
            windowItem.Click += delegate { Window.Activate(); };
            // The closure captured groupItem, so on close the entry is removed from the same
            // submenu it was added to; the group submenu itself stays.
            Window.FormClosed += delegate { groupItem.DropDownItems.Remove(windowItem); };
            groupItem.DropDownItems.Add(windowItem);
            // Setting MdiParent before Show opens the window inside this form, which
            // InitializeComponent makes an MDI container.
            Window.MdiParent = this;
            Window.Show();
        }

        public GlobalDataSetFunctions GlobalDataSetFunctions
        {
            get { return globalDataSetFunctions; }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Loads the session's module files from this program's folder and finds the class of each
        /// of their commands by its CommandCode attribute.
        /// </summary>
        protected void loadCommands()
        {
            foreach (DataRow file in moduleProvider.GetApplicationFiles(Guid.Empty).Rows)
            {
                // FileName is joined to the program's base folder with Path.Combine, so an
                // absolute FileName would be used as it stands.
                Assembly assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, (string)file["FileName"]));
                // Codes are matched per file: a command row is only resolved against classes found
                // in the assembly of its own FileGuid.
                Dictionary<string, Type> typesByCode = new Dictionary<string, Type>();
                foreach (Type type in assembly.GetTypes())
                {
                    CommandCodeAttribute code = (CommandCodeAttribute)Attribute.GetCustomAttribute(type, typeof(CommandCodeAttribute));
                    // A class needs both the attribute and ICommand; if one assembly repeats a
                    // code, the last type that GetTypes returns wins.
                    if (code != null && typeof(ICommand).IsAssignableFrom(type))
                    {
                        typesByCode[code.Code] = type;
                    }
                }
                foreach (DataRow command in moduleProvider.GetApplicationCommands((Guid)file["FileGuid"]).Rows)
                {
                    Type type;
                    // Command rows whose code has no matching class in this file are skipped, so
                    // their bar items later do nothing when clicked.
                    if (typesByCode.TryGetValue((string)command["CommandCode"], out type))
                    {
                        commandTypes[(Guid)command["CommandGuid"]] = type;
                    }
                }
            }
        }

        /// <summary>
        /// A menu for each ribbon, holding its ribbon bars, each holding its bar items; an item with
        /// a parent item stands under it.
        /// </summary>
        protected void loadMenus()
        {
            foreach (DataRow ribbon in moduleProvider.GetApplicationRibbons().Rows)
            {
                ToolStripMenuItem ribbonItem = new ToolStripMenuItem((string)ribbon["RibbonName"]);
                // Inserting at the Windows item's current index keeps ribbons in server order, all
                // before Windows: from [Windows], ribbon A goes to 0 giving [A, Windows], then B
                // goes to 1 giving [A, B, Windows].
                menuStrip.Items.Insert(menuStrip.Items.IndexOf(windowsMenuItem), ribbonItem);
                foreach (DataRow ribbonBar in moduleProvider.GetRibbonBars((Guid)ribbon["RibbonGuid"]).Rows)
                {
                    ToolStripMenuItem ribbonBarItem = new ToolStripMenuItem((string)ribbonBar["RibbonBarName"]);
                    ribbonItem.DropDownItems.Add(ribbonBarItem);
                    DataTable barItems = moduleProvider.GetBarItems((Guid)ribbonBar["RibbonBarGuid"], Guid.Empty);
                    // Keyed by the raw BarItemGuid cell as object; a boxed Guid compares by value,
                    // so a lookup with another boxed Guid of the same value finds the item.
                    Dictionary<object, ToolStripMenuItem> items = new Dictionary<object, ToolStripMenuItem>();
                    // The first pass creates every item so the second can attach children to
                    // parents in any row order; a duplicate BarItemGuid makes items.Add throw.
                    foreach (DataRow barItem in barItems.Rows)
                    {
                        ToolStripMenuItem item = new ToolStripMenuItem((string)barItem["BarItemName"]);
                        // The Tag is the raw cell, so it holds DBNull when the row has no command;
                        // barItem_Click checks for a Guid before using it.
                        item.Tag = barItem["CommandGuid"];
                        item.Click += new EventHandler(barItem_Click);
                        items.Add(barItem["BarItemGuid"], item);
                    }
                    foreach (DataRow barItem in barItems.Rows)
                    {
                        ToolStripMenuItem parent;
                        // A ParentBarItemGuid that is DBNull, or names an item outside this ribbon
                        // bar, puts the item directly under the ribbon bar.
                        if (!items.TryGetValue(barItem["ParentBarItemGuid"], out parent))
                        {
                            parent = ribbonBarItem;
                        }
                        parent.DropDownItems.Add(items[barItem["BarItemGuid"]]);
                    }
                }
            }
        }

        #endregion

        #region Event Handling

        /// <summary>
        /// Runs the item's command with this host and fresh parameters; what it throws is handled
        /// by ExceptionHandler.
        /// </summary>
        private void barItem_Click(object sender, EventArgs e)
        {
            object commandGuid = ((ToolStripItem)sender).Tag;
            Type commandType;
            // The Guid check skips items whose CommandGuid cell is DBNull; a Guid with no loaded
            // class is ignored as well.
            if (commandGuid is Guid && commandTypes.TryGetValue((Guid)commandGuid, out commandType))
            {
                try
                {
                    // A new instance on each click, so nothing carries over between runs; a class
                    // without a public parameterless constructor makes this throw, and the catch
                    // below handles it.
                    ICommand command = (ICommand)Activator.CreateInstance(commandType);
                    command.Host = this;
                    // Host and a fresh parameter list are in place before Execute, so the command
                    // can open windows through this form from the start.
                    command.ResetCommandParameters();
                    command.Execute();
                }
                catch (Exception exception)
                {
                    ExceptionHandler.HandleException(exception);
                }
            }
        }

        #endregion

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.menuStrip = new System.Windows.Forms.MenuStrip();
            this.windowsMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.menuStrip.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip
            // 
            this.menuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.windowsMenuItem});
            this.menuStrip.Location = new System.Drawing.Point(0, 0);
            this.menuStrip.Name = "menuStrip";
            this.menuStrip.Size = new System.Drawing.Size(1008, 24);
            this.menuStrip.TabIndex = 0;
            // 
            // windowsMenuItem
            // 
            this.windowsMenuItem.Name = "windowsMenuItem";
            this.windowsMenuItem.Text = "&Windows";
            // 
            // MainForm
            // 
            this.ClientSize = new System.Drawing.Size(1008, 730);
            this.Controls.Add(this.menuStrip);
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.menuStrip;
            this.Name = "MainForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Genesis Smart Client";
            this.menuStrip.ResumeLayout(false);
            this.menuStrip.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        private System.Windows.Forms.MenuStrip menuStrip;
        private System.Windows.Forms.ToolStripMenuItem windowsMenuItem;
    }
}
