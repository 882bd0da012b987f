/*
 * An attribute for classes only, holding a command's name exactly as given and read back through
 * the Name property.
 */
using System;

namespace Genesis.Common.Attributes
{
    [AttributeUsage(AttributeTargets.Class)]
    public class CommandNameAttribute : Attribute
    {
        protected string name;

        public CommandNameAttribute(string Name)
        {
            name = Name;
        }

        public string Name
        {
            get { return name; }
        }
    }
}
