// Stands in for SQL Server's CLR host (System.Data.SqlClient inside a procedure): the context
// connection and its commands run on the SQLite file that SqlContext.Database names. The statements
// are the procedures' own T-SQL, mapped only where SQLite differs.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlTypes;
using System.IO;
using System.Text.RegularExpressions;
using Microsoft.SqlServer.Server;

namespace System.Data.SqlClient
{
    public class SqlConnection : IDisposable
    {
        static readonly object createLock = new object();
        internal DbConnection connection;

        /// <summary>
        /// Only the context connection ("context connection=true") is served, whatever is given.
        /// </summary>
        public SqlConnection(string ConnectionString)
        {
        }

        public void Open()
        {
            lock (createLock)
            {
                bool create = !File.Exists(SqlContext.Database);
                Type sqliteConnection = Type.GetType("Mono.Data.Sqlite.SqliteConnection, Mono.Data.Sqlite, Version=4.0.0.0, Culture=neutral, PublicKeyToken=0738eb9f132ed756", true);
                connection = (DbConnection)Activator.CreateInstance(sqliteConnection, "Data Source=" + SqlContext.Database + ";BinaryGUID=False");
                connection.Open();
                if (create)
                {
                    // A new file gets the schema and seed rows that ship beside this assembly.
                    new SqlCommand(File.ReadAllText(Path.Combine(Path.GetDirectoryName(new Uri(typeof(SqlConnection).Assembly.CodeBase).LocalPath), "Genesis.sql")), this).ExecuteNonQuery();
                }
            }
        }

        public void Close()
        {
            if (connection != null)
            {
                connection.Close();
            }
        }

        public void Dispose()
        {
            Close();
        }
    }

    public class SqlParameter
    {
        /// <summary>
        /// A null SqlGuid or SqlString binds as DBNull, any other as its CLR value.
        /// </summary>
        public SqlParameter(string ParameterName, object Value)
        {
            this.ParameterName = ParameterName;
            INullable nullable = Value as INullable;
            if (Value == null || (nullable != null && nullable.IsNull))
            {
                this.Value = DBNull.Value;
            }
            else if (Value is SqlGuid)
            {
                this.Value = ((SqlGuid)Value).Value;
            }
            else if (Value is SqlString)
            {
                this.Value = ((SqlString)Value).Value;
            }
            else
            {
                this.Value = Value;
            }
        }

        public string ParameterName { get; private set; }

        public object Value { get; private set; }
    }

    public class SqlCommand
    {
        readonly string commandText;
        readonly SqlConnection connection;

        public SqlCommand(string CommandText, SqlConnection Connection)
        {
            commandText = CommandText;
            connection = Connection;
            Parameters = new List<SqlParameter>();
        }

        public List<SqlParameter> Parameters { get; private set; }

        public int ExecuteNonQuery()
        {
            using (DbCommand command = create())
            {
                return command.ExecuteNonQuery();
            }
        }

        public object ExecuteScalar()
        {
            DataTable table = ExecuteTable();
            return table.Rows.Count > 0 ? table.Rows[0][0] : null;
        }

        /// <summary>
        /// Reads the whole result. SQLite leaves an expression's column untyped, where SQL Server
        /// types it: it takes its values' type, but whole numbers (COUNT) come back as Int32 and GUID
        /// text (a UNIQUEIDENTIFIER cast or parameter) as Guid.
        /// </summary>
        internal DataTable ExecuteTable()
        {
            DataTable table = new DataTable();
            using (DbCommand command = create())
            using (DbDataReader reader = command.ExecuteReader())
            {
                List<object[]> rows = new List<object[]>();
                while (reader.Read())
                {
                    object[] values = new object[reader.FieldCount];
                    reader.GetValues(values);
                    rows.Add(values);
                }
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    Type type = reader.GetFieldType(i);
                    int column = i;
                    Guid guid;
                    if (string.IsNullOrEmpty(reader.GetDataTypeName(i)) && rows.Count > 0 && rows.TrueForAll(row => row[column].GetType() == rows[0][column].GetType()))
                    {
                        type = rows[0][column].GetType();
                        if (type == typeof(long))
                        {
                            type = typeof(int);
                            rows.ForEach(row => row[column] = checked((int)(long)row[column]));
                        }
                        else if (type == typeof(string) && rows.TrueForAll(row => Guid.TryParseExact((string)row[column], "D", out guid)))
                        {
                            type = typeof(Guid);
                            rows.ForEach(row => row[column] = new Guid((string)row[column]));
                        }
                    }
                    table.Columns.Add(reader.GetName(i), type);
                }
                rows.ForEach(row => table.Rows.Add(row));
            }
            return table;
        }

        DbCommand create()
        {
            DbCommand command = connection.connection.CreateCommand();
            command.CommandText = map(commandText);
            foreach (SqlParameter parameter in Parameters)
            {
                DbParameter dbParameter = command.CreateParameter();
                dbParameter.ParameterName = parameter.ParameterName;
                dbParameter.Value = parameter.Value;
                command.Parameters.Add(dbParameter);
            }
            return command;
        }

        /// <summary>
        /// Maps the T-SQL the procedures use that SQLite reads otherwise: TOP n, DATEDIFF in minutes,
        /// GetDate(), CAST AS UNIQUEIDENTIFIER, + between strings and [quoted]]names], which become
        /// `quoted]names`: SQLite reads a backticked name only as a name, never as a string.
        /// </summary>
        static string map(string statement)
        {
            Match top = Regex.Match(statement, @"^\s*SELECT\s+TOP\s+(\d+)\s", RegexOptions.IgnoreCase);
            if (top.Success)
            {
                statement = "SELECT " + statement.Substring(top.Length) + " LIMIT " + top.Groups[1].Value;
            }
            statement = Regex.Replace(statement, @"DATEDIFF\(\s*MI\s*,\s*([\w.]+(?:\(\))?)\s*,\s*([\w.]+(?:\(\))?)\s*\)", "(CAST(strftime('%s', $2) AS INTEGER) / 60 - CAST(strftime('%s', $1) AS INTEGER) / 60)", RegexOptions.IgnoreCase);
            statement = Regex.Replace(statement, @"GetDate\(\)", "strftime('%Y-%m-%d %H:%M:%f', 'now')", RegexOptions.IgnoreCase);
            statement = Regex.Replace(statement, @"\bAS\s+UNIQUEIDENTIFIER\b", "AS TEXT", RegexOptions.IgnoreCase);
            statement = Regex.Replace(statement, @"\s*\+\s*(?=')|(?<=')\s*\+\s*", " || ");
            return Regex.Replace(statement, @"\[((?:[^\]]|\]\])*)\]", name => "`" + name.Groups[1].Value.Replace("]]", "]").Replace("`", "``") + "`");
        }
    }
}
