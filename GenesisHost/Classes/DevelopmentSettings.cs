/*
 * Holds a user name and password that a property grid shows as one expandable node, because of the
 * ExpandableObjectConverter type converter.
 */
using System.ComponentModel;

namespace Genesis.Host.Classes
{
    /// <summary>
    /// The credentials a developer's login form is filled with.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class DevelopmentSettings
    {
        protected string userName;
        protected string password;

        public string UserName
        {
            get { return userName; }
            set { userName = value; }
        }

        /// <summary>
        /// The attribute only masks the grid's display; the field itself holds plain text.
        /// </summary>
        [PasswordPropertyText(true)]
        public string Password
        {
            get { return password; }
            set { password = value; }
        }
    }
}
