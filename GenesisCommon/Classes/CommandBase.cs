/*
 * Shared state of a command: the host that runs it, its parameter list and its execution status,
 * which starts as Idle and has no setter here.
 */
using System.Collections.Generic;
using Genesis.Common.Enumerators;
using Genesis.Common.Interfaces;

namespace Genesis.Common.Classes
{
    /// <summary>
    /// Holds what every command shares: its host, its parameters and its execution status.
    /// </summary>
    public class CommandBase
    {
        protected IHost host;
        protected List<CommandParameter> parameters;
        protected ExecutionStatus executionStatus;

        public CommandBase()
        {
            parameters = new List<CommandParameter>();
            executionStatus = ExecutionStatus.Idle;
        }

        public IHost Host
        {
            get { return host; }
            set { host = value; }
        }

        public List<CommandParameter> Parameters
        {
            get { return parameters; }
            set { parameters = value; }
        }

        public ExecutionStatus ExecutionStatus
        {
            get { return executionStatus; }
        }

        /// <summary>
        /// Replaces the list instead of clearing it, so a list handed out earlier through
        /// Parameters keeps its entries; MainForm calls this before Execute.
        /// </summary>
        public void ResetCommandParameters()
        {
            parameters = new List<CommandParameter>();
        }
    }
}
