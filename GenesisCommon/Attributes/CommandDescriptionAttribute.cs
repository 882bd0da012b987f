/*
 * An attribute for classes only, carrying a command's description text unchanged from the
 * constructor and read back through its Description property.
 */
using System;

namespace Genesis.Common.Attributes
{
    [AttributeUsage(AttributeTargets.Class)]
    public class CommandDescriptionAttribute : Attribute
    {
        protected string description;

        public CommandDescriptionAttribute(string Description)
        {
            description = Description;
        }

        public string Description
        {
            get { return description; }
        }
    }
}
