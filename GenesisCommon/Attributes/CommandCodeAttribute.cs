/*
 * Tags a class with the code that MainForm.loadCommands matches against the server's CommandCode
 * values to find that command's class.
 */
using System;

namespace Genesis.Common.Attributes
{
    [AttributeUsage(AttributeTargets.Class)]
    public class CommandCodeAttribute : Attribute
    {
        protected string code;

        public CommandCodeAttribute(string Code)
        {
            code = Code;
        }

        public string Code
        {
            get { return code; }
        }
    }
}
