// Stands in for the product's web services: what each call does. The client calls of Module and
// Security run the stored procedures of 001 on the SQL Server stand-in; the maintenance calls and the
// Genesis calls run parameterized SQL on the same SQLite file; LogException appends to a log file.
extern alias SqlServer;

using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.SqlTypes;
using System.IO;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Xml;
using Mono.Data.Sqlite;
using Genesis.Client.Common.WebService.Genesis;
using SqlContext = SqlServer::Microsoft.SqlServer.Server.SqlContext;
using ContextConnection = SqlServer::System.Data.SqlClient.SqlConnection;

namespace Genesis.Stubs.WebServices
{
    /// <summary>
    /// Answers each call inside this process. A Module or Security client call runs its procedure
    /// through the per-thread pipe and returns the first result set sent, or throws with the
    /// messages sent. Maintenance calls build their SQL from the operation name and the proxy's
    /// parameter names, so renaming a proxy parameter changes the column used.
    /// </summary>
    public class Services
    {
        readonly Dictionary<string, string> connectionStrings = new Dictionary<string, string>();
        readonly string connectionString;
        readonly string database;
        readonly string exceptionLog;

        /// <summary>
        /// Takes its database from the connection string "GenesisConnectionString", and makes it
        /// from the SQL Server stand-in's script when its file is missing.
        /// </summary>
        public Services(ConnectionStringSettingsCollection ConnectionStrings)
        {
            foreach (ConnectionStringSettings settings in ConnectionStrings)
            {
                connectionStrings[settings.Name] = settings.ConnectionString;
            }
            connectionString = connectionStrings["GenesisConnectionString"];
            database = new SqliteConnectionStringBuilder(connectionString).DataSource;
            exceptionLog = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(database)), "Exception.log");
            SqlContext.Database = database;
            using (ContextConnection connection = new ContextConnection("context connection=true"))
            {
                connection.Open();
            }
        }

        public object Invoke(string Operation, ParameterInfo[] Parameters, object[] Arguments)
        {
            switch (Operation)
            {
                case "GetApplicationRibbons":
                    return procedure(Operation, () => StoredProcedures.SelectManyModule_Ribbon((Guid)Arguments[0]));
                case "GetRibbonBars":
                    return procedure(Operation, () => StoredProcedures.SelectManyModule_RibbonBar((Guid)Arguments[0], (Guid)Arguments[1]));
                case "GetBarItems":
                    return procedure(Operation, () => StoredProcedures.SelectManyModule_BarItem((Guid)Arguments[0], (Guid)Arguments[1], none((Guid)Arguments[2])));
                case "GetApplicationFiles":
                    return procedure(Operation, () => StoredProcedures.SelectManyModule_File((Guid)Arguments[0], none((Guid)Arguments[1])));
                case "GetApplicationCommands":
                    return procedure(Operation, () => StoredProcedures.SelectManyModule_Command((Guid)Arguments[0], (Guid)Arguments[1]));
                case "AuthorizeUser":
                    return procedure(Operation, () => StoredProcedures.AuthorizeUser((string)Arguments[0], (string)Arguments[1], (Guid)Arguments[2])).Rows[0]["SessionGuid"];
                case "ExecuteTable":
                case "ExecuteScalar":
                    return execute(Operation == "ExecuteTable", (string)Arguments[0], connectionStrings[(string)Arguments[1]], (string)Arguments[3], (DataParameter[])Arguments[4]);
                case "LogException":
                    lock (exceptionLog)
                    {
                        File.AppendAllText(exceptionLog, ((XmlNode)Arguments[0]).InnerXml + Environment.NewLine);
                    }
                    return null;
                default:
                    return maintenance(Operation, Parameters, Arguments);
            }
        }

        /// <summary>
        /// Guid.Empty stands for "none", which the procedures take as null.
        /// </summary>
        static SqlGuid none(Guid Value)
        {
            return Value == Guid.Empty ? SqlGuid.Null : new SqlGuid(Value);
        }

        /// <summary>
        /// Runs a procedure in this server's database and returns the result set it sends; what it
        /// sends as messages is its error.
        /// </summary>
        DataTable procedure(string Operation, Action Procedure)
        {
            SqlContext.Database = database;
            SqlContext.Pipe.Clear();
            Procedure();
            if (SqlContext.Pipe.Messages.Count > 0)
            {
                throw new Exception(string.Join(Environment.NewLine, SqlContext.Pipe.Messages));
            }
            DataTable result = SqlContext.Pipe.ResultSets[0];
            result.TableName = Operation;
            return result;
        }

        static object execute(bool Table, string CommandText, string ConnectionString, string TableName, DataParameter[] Parameters)
        {
            using (SqliteConnection connection = new SqliteConnection(ConnectionString))
            {
                connection.Open();
                SqliteCommand command = new SqliteCommand(CommandText, connection);
                foreach (DataParameter parameter in Parameters ?? new DataParameter[0])
                {
                    command.Parameters.AddWithValue(parameter.Name, parameter.Value ?? DBNull.Value);
                }
                return Table ? read(command, TableName) : command.ExecuteScalar();
            }
        }

        static DataTable read(SqliteCommand Command, string TableName)
        {
            DataTable table = new DataTable(TableName);
            using (SqliteDataReader reader = Command.ExecuteReader())
            {
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    table.Columns.Add(reader.GetName(i), reader.GetFieldType(i));
                }
                while (reader.Read())
                {
                    object[] values = new object[reader.FieldCount];
                    reader.GetValues(values);
                    table.Rows.Add(values);
                }
            }
            return table;
        }

        /// <summary>
        /// The maintenance calls of Module: {Entity}GetList, GetListWithNullRecord, GetBy{Column},
        /// Update and Insert on Module_{Entity}. A parameter names its column, or the column's name
        /// after the entity's (Order is ApplicationOrder). Insert gives the row the next Id and
        /// returns it; Update finds the row by Id and Guid and returns whether it changed.
        /// </summary>
        object maintenance(string Operation, ParameterInfo[] Parameters, object[] Arguments)
        {
            Match call = Regex.Match(Operation, "^(Application|File|Command|Ribbon|RibbonBar|BarItem)(GetListWithNullRecord|GetList|GetBy|Update|Insert)");
            string entity = call.Groups[1].Value;
            string table = "Module_" + entity;
            using (SqliteConnection connection = new SqliteConnection(connectionString))
            {
                connection.Open();
                List<string> tableColumns = new List<string>();
                foreach (DataColumn column in read(new SqliteCommand("SELECT * FROM " + table + " WHERE 0", connection), table).Columns)
                {
                    tableColumns.Add(column.ColumnName);
                }
                string[] columns = Array.ConvertAll(Parameters, parameter => tableColumns.Contains(parameter.Name) ? parameter.Name : entity + parameter.Name);
                string[] values = Array.ConvertAll(columns, column => "@" + column);
                string[] assignments = Array.ConvertAll(columns, column => column + " = @" + column);
                SqliteCommand command = new SqliteCommand("", connection);
                for (int i = 0; i < columns.Length; i++)
                {
                    command.Parameters.AddWithValue("@" + columns[i], Arguments[i]);
                }
                switch (call.Groups[2].Value)
                {
                    case "GetList":
                    case "GetListWithNullRecord":
                        command.CommandText = "SELECT * FROM " + table + " ORDER BY " + entity + "Id";
                        DataTable list = read(command, table);
                        if (call.Groups[2].Value == "GetListWithNullRecord")
                        {
                            list.Rows.InsertAt(list.NewRow(), 0);
                        }
                        return list;
                    case "GetBy":
                        command.CommandText = "SELECT * FROM " + table + " WHERE " + assignments[0] + " ORDER BY " + entity + "Id";
                        return read(command, table);
                    case "Update":
                        command.CommandText = "UPDATE " + table + " SET " + string.Join(", ", assignments) + " WHERE " + entity + "Id = @" + entity + "Id AND " + entity + "Guid = @" + entity + "Guid";
                        return command.ExecuteNonQuery() > 0;
                    default:
                        command.CommandText = "INSERT INTO " + table + " (" + entity + "Id, " + string.Join(", ", columns) + ") SELECT IFNULL(MAX(" + entity + "Id), 0) + 1, " + string.Join(", ", values) + " FROM " + table + "; SELECT " + entity + "Id FROM " + table + " WHERE rowid = last_insert_rowid()";
                        return Convert.ToInt32(command.ExecuteScalar());
                }
            }
        }
    }
}
