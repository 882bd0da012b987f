using System.Collections;
using System.Windows.Forms;

namespace Genesis.Installer.Extensions.Forms.Controls
{
    /// <summary>
    /// The input controls of the UserInput dialog. Each check box and text box is named after the
    /// setting it gives; Base has none, so it stores nothing.
    /// </summary>
    public class Base : UserControl
    {
        /// <summary>
        /// Keeps each check box's state and each text box's text in Settings, under its name.
        /// </summary>
        public void StoreSettings(Hashtable Settings)
        {
            foreach (Control control in Controls)
            {
                if (control is CheckBox)
                {
                    Settings[control.Name] = ((CheckBox)control).Checked;
                }
                else if (control is TextBox)
                {
                    Settings[control.Name] = control.Text;
                }
            }
        }
    }
}
