// Stands in for SQL Server's CLR host (Microsoft.SqlServer.Server): the context that the stored
// procedures of 001 run in. The context connection is a SQLite file (Mono.Data.Sqlite), and the pipe
// keeps what a procedure sends for the program that called it.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Microsoft.SqlServer.Server
{
    [AttributeUsage(AttributeTargets.Method)]
    public class SqlProcedureAttribute : Attribute
    {
    }

    public static class SqlContext
    {
        [ThreadStatic]
        static SqlPipe pipe;

        /// <summary>
        /// The SQLite file the context connection opens; it is made from Genesis.sql when missing.
        /// </summary>
        public static string Database { get; set; }

        /// <summary>
        /// One pipe a thread, so that procedures called at the same time keep their results apart.
        /// </summary>
        public static SqlPipe Pipe
        {
            get { return pipe ?? (pipe = new SqlPipe()); }
        }
    }

    public class SqlPipe
    {
        public readonly List<DataTable> ResultSets = new List<DataTable>();
        public readonly List<string> Messages = new List<string>();

        public void Send(string Message)
        {
            Messages.Add(Message);
        }

        public void ExecuteAndSend(SqlCommand Command)
        {
            ResultSets.Add(Command.ExecuteTable());
        }

        public void Clear()
        {
            ResultSets.Clear();
            Messages.Clear();
        }
    }
}
