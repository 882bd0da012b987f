using System.Collections.Generic;
using Genesis.Common.Classes;
using Genesis.Common.Enumerators;

namespace Genesis.Common.Interfaces
{
    /// <summary>
    /// A command the host finds by its CommandCode attribute and runs with its host and parameters.
    /// </summary>
    public interface ICommand
    {
        void Execute();

        void ResetCommandParameters();

        List<CommandParameter> Parameters { get; set; }

        IHost Host { get; set; }

        ExecutionStatus ExecutionStatus { get; }
    }
}
