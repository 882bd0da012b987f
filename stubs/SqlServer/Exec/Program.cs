// Plays SQL Server's EXEC for the SQL Server stand-in:
//     Exec.exe DATABASE PROCEDURE [ARGUMENTS...]
// calls the stored procedure on the SQLite file DATABASE (made when missing), each argument as the
// procedure's SqlGuid or SqlString (an empty one is null), and prints what the procedure sends.
extern alias SqlServer;

using System;
using System.Data;
using System.Data.SqlTypes;
using System.Reflection;
using SqlContext = SqlServer::Microsoft.SqlServer.Server.SqlContext;

namespace Genesis.Stubs.SqlServer
{
    /// <summary>
    /// Unlike EXEC, an empty argument binds as NULL rather than as an empty string.
    /// </summary>
    static class Program
    {
        static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: Exec.exe DATABASE PROCEDURE [ARGUMENTS...]");
                return 2;
            }
            MethodInfo procedure = typeof(StoredProcedures).GetMethod(args[1], BindingFlags.Public | BindingFlags.Static | BindingFlags.IgnoreCase);
            if (procedure == null || procedure.GetParameters().Length != args.Length - 2)
            {
                Console.Error.WriteLine("no procedure {0} with {1} arguments", args[1], args.Length - 2);
                return 2;
            }
            object[] arguments = new object[args.Length - 2];
            for (int i = 0; i < arguments.Length; i++)
            {
                string argument = args[i + 2];
                if (procedure.GetParameters()[i].ParameterType == typeof(SqlGuid))
                {
                    arguments[i] = argument.Length == 0 ? SqlGuid.Null : new SqlGuid(argument);
                }
                else
                {
                    arguments[i] = argument.Length == 0 ? SqlString.Null : new SqlString(argument);
                }
            }
            SqlContext.Database = args[0];
            procedure.Invoke(null, arguments);
            foreach (DataTable resultSet in SqlContext.Pipe.ResultSets)
            {
                foreach (DataColumn column in resultSet.Columns)
                {
                    Console.Write(column.Ordinal == 0 ? "{0}" : "\t{0}", column.ColumnName);
                }
                Console.WriteLine();
                foreach (DataRow row in resultSet.Rows)
                {
                    // A NULL value prints as an empty field, because Convert.ToString gives an
                    // empty string for DBNull, where sqlcmd prints NULL.
                    Console.WriteLine(string.Join("\t", Array.ConvertAll(row.ItemArray, Convert.ToString)));
                }
                Console.WriteLine("({0} rows)", resultSet.Rows.Count);
            }
            SqlContext.Pipe.Messages.ForEach(Console.WriteLine);
            return 0;
        }
    }
}
