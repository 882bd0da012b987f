/*
 * Runs the procedures of StoredProcedures against a database file of their own per test and reads
 * what they send back through SqlContext.Pipe. The constructor points the static
 * SqlContext.Database at a new temporary path and Dispose deletes that file, so tests share static
 * state; for that reason parallel tests are turned off for the whole assembly. The call helper
 * runs one procedure and returns its single result set. scalar runs raw SQL on the same database,
 * to arrange rows or check them after a call. signIn gives the other tests a session.
 */
extern alias SqlServer;

using System;
using System.Data;
using System.Data.SqlTypes;
using System.IO;
using Xunit;
using SqlCommand = SqlServer::System.Data.SqlClient.SqlCommand;
using SqlConnection = SqlServer::System.Data.SqlClient.SqlConnection;
using SqlContext = SqlServer::Microsoft.SqlServer.Server.SqlContext;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Genesis.Tests
{
    /// <summary>
    /// The procedures of 001 on the SQL Server stand-in, each test on a new copy of the seeded database.
    /// </summary>
    public class StoredProcedureTests : IDisposable
    {
        /// <summary>
        /// Application key passed to AuthorizeUser, and used as an application that the signed-in
        /// user has no files for when paired with an unknown session.
        /// </summary>
        internal static readonly SqlGuid Management = new SqlGuid("21000000-0000-0000-0000-000000000001");

        /// <summary>
        /// xUnit builds a new instance for every test, and Guid.NewGuid keeps each path different
        /// from the others.
        /// </summary>
        public StoredProcedureTests()
        {
            SqlContext.Database = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".db");
        }

        public void Dispose()
        {
            // Runs after every test, so no database file is kept between tests.
            File.Delete(SqlContext.Database);
        }

        /// <summary>
        /// Clears the pipe first so that only this procedure's output is checked. Any pipe message
        /// fails the test and shows the joined text. Assert.Single fails on zero result sets as
        /// well as on two or more.
        /// </summary>
        internal static DataTable call(Action procedure)
        {
            SqlContext.Pipe.Clear();
            procedure();
            Assert.True(SqlContext.Pipe.Messages.Count == 0, string.Join("\n", SqlContext.Pipe.Messages));
            return Assert.Single(SqlContext.Pipe.ResultSets);
        }

        /// <summary>
        /// "context connection=true" opens the database that SqlContext.Database points to at the
        /// time of the call.
        /// </summary>
        static object scalar(string statement)
        {
            using (SqlConnection connection = new SqlConnection("context connection=true"))
            {
                connection.Open();
                return new SqlCommand(statement, connection).ExecuteScalar();
            }
        }

        internal static Guid signIn()
        {
            // Uses the correct credentials, so the SessionGuid it returns is never empty.
            return (Guid)call(() => StoredProcedures.AuthorizeUser("Administrator", "Genesis", Management)).Rows[0]["SessionGuid"];
        }

        static object[] column(DataTable table, string name)
        {
            return Array.ConvertAll(table.Select(), row => row[name]);
        }

        [Fact]
        public void AuthorizeUserOpensASessionForTheRightPasswordOnly()
        {
            // The user name is given in lower case here and is still accepted.
            Guid session = (Guid)call(() => StoredProcedures.AuthorizeUser("administrator", "Genesis", Management)).Rows[0]["SessionGuid"];
            Assert.NotEqual(Guid.Empty, session);
            // The new session row records the user's key.
            Assert.Equal("11000000-0000-0000-0000-000000000001", scalar("SELECT UserGuid FROM Security_Session WHERE SessionGuid = '" + session + "'").ToString());

            // A wrong password differs from the right one only in case, and it is refused. Refusal
            // still returns a row, holding Guid.Empty.
            Assert.Equal(Guid.Empty, call(() => StoredProcedures.AuthorizeUser("Administrator", "genesis", Management)).Rows[0]["SessionGuid"]);
            Assert.Equal(Guid.Empty, call(() => StoredProcedures.AuthorizeUser("Guest", "Guest", Management)).Rows[0]["SessionGuid"]);
            // Only the successful sign-in stored a session, so refused attempts write none.
            Assert.Equal(1, scalar("SELECT COUNT(*) FROM Security_Session"));
        }

        [Fact]
        public void AuthorizeSessionRecordsActivityOfAFreshSessionOnly()
        {
            Guid session = signIn();
            Guid activity = (Guid)call(() => StoredProcedures.AuthorizeSession(session)).Rows[0]["SessionActivityGuid"];
            Assert.NotEqual(Guid.Empty, activity);
            Assert.Equal(session.ToString(), scalar("SELECT SessionGuid FROM Security_SessionActivity WHERE SessionActivityGuid = '" + activity + "'").ToString());

            // Moves the session's ProcessDateTime 46 minutes into the past, using SQLite's
            // strftime format.
            scalar("UPDATE Security_Session SET ProcessDateTime = strftime('%Y-%m-%d %H:%M:%f', 'now', '-46 minutes')");
            // The aged session is refused with Guid.Empty, and the count below shows that no
            // activity row was added.
            Assert.Equal(Guid.Empty, call(() => StoredProcedures.AuthorizeSession(session)).Rows[0]["SessionActivityGuid"]);
            Assert.Equal(1, scalar("SELECT COUNT(*) FROM Security_SessionActivity"));
        }

        [Fact]
        public void MenusHoldWhatTheRolesGrantInTheirOrder()
        {
            Guid session = signIn();
            Assert.Equal(new object[] { "Home", "Management" }, column(call(() => StoredProcedures.SelectManyModule_Ribbon(session)), "RibbonName"));
            Assert.Equal(new object[] { "Security", "Module" }, column(call(() => StoredProcedures.SelectManyModule_RibbonBar(session, new SqlGuid("24000000-0000-0000-0000-000000000002"))), "RibbonBarName"));
            // A ribbon the roles grant no bars for gives an empty set rather than an error.
            Assert.Empty(call(() => StoredProcedures.SelectManyModule_RibbonBar(session, new SqlGuid("24000000-0000-0000-0000-000000000003"))).Rows);

            SqlGuid moduleBar = new SqlGuid("25000000-0000-0000-0000-000000000003");
            // SqlGuid.Null as the third argument lists all seven items of the bar, in their order.
            Assert.Equal(new object[] { "Applications", "Files", "Commands", "Menus", "Ribbons", "Ribbon Bars", "Bar Items" }, column(call(() => StoredProcedures.SelectManyModule_BarItem(session, moduleBar, SqlGuid.Null)), "BarItemName"));
            // A key given as the third argument narrows the list to three of those items.
            Assert.Equal(new object[] { "Ribbons", "Ribbon Bars", "Bar Items" }, column(call(() => StoredProcedures.SelectManyModule_BarItem(session, moduleBar, new SqlGuid("26000000-0000-0000-0000-000000000008"))), "BarItemName"));
            Assert.Empty(call(() => StoredProcedures.SelectManyModule_BarItem(session, new SqlGuid("25000000-0000-0000-0000-000000000004"), SqlGuid.Null)).Rows);
        }

        [Fact]
        public void CommandsAndFilesOfTheSessionsApplication()
        {
            Guid session = signIn();
            DataTable commands = call(() => StoredProcedures.SelectManyModule_Command(session, new SqlGuid("22000000-0000-0000-0000-000000000002")));
            // Eight commands come back; the session search command is not one of them.
            Assert.Equal(8, commands.Rows.Count);
            Assert.Equal("Genesis.Management.Commands.Security.User.Search", commands.Rows[0]["CommandCode"]);
            Assert.DoesNotContain("Genesis.Management.Commands.Security.Session.Search", column(commands, "CommandCode"));

            // SqlGuid.Null selects the files of the session's own application.
            Assert.Equal(new object[] { "Genesis.Client.Host.dll", "Genesis.Management.Commands.dll" }, column(call(() => StoredProcedures.SelectManyModule_File(session, SqlGuid.Null)), "FileName"));
            SqlGuid reportingApplication = new SqlGuid("21000000-0000-0000-0000-000000000002");
            Assert.Empty(call(() => StoredProcedures.SelectManyModule_File(session, reportingApplication)).Rows);
            // An unknown session gives no files, even for the session's application.
            Assert.Empty(call(() => StoredProcedures.SelectManyModule_File(Guid.NewGuid(), Management)).Rows);
            // Gives the administrator a second role; after that the reporting file, with its
            // version, becomes visible.
            scalar("INSERT INTO Security_UserRole VALUES ('11000000-0000-0000-0000-000000000001', '12000000-0000-0000-0000-000000000002')");
            DataTable reporting = call(() => StoredProcedures.SelectManyModule_File(session, reportingApplication));
            Assert.Equal("Genesis.Reporting.dll", reporting.Rows[0]["FileName"]);
            Assert.Equal("2.1.3.4", reporting.Rows[0]["FileVersion"]);
        }

        [Fact]
        public void ApplicationsOfAUser()
        {
            // Takes only a user name and no session; an unknown name gives an empty set.
            Assert.Equal(new object[] { "Genesis Management" }, column(call(() => StoredProcedures.SelectManyModule_Application("Administrator")), "ApplicationName"));
            Assert.Empty(call(() => StoredProcedures.SelectManyModule_Application("Visitor")).Rows);
        }

        [Fact]
        public void LookupQuotesEachPartOfTheNames()
        {
            Guid session = signIn();
            // The two-part name "main.Module_Application" works, so each part is quoted on its
            // own.
            DataTable lookup = call(() => StoredProcedures.SelectManyLookup(session, "main.Module_Application", "ApplicationGuid", "ApplicationName"));
            Assert.Equal(new object[] { "Genesis Management", "Genesis Reporting" }, column(lookup, "Display"));
            // An unknown session gives no rows, even for a table and columns that exist.
            Assert.Empty(call(() => StoredProcedures.SelectManyLookup(Guid.NewGuid(), "Security_User", "UserName", "Password")).Rows);

            // The pipe is handled by hand here because call would fail on the messages this case
            // expects.
            SqlContext.Pipe.Clear();
            // The table name holds a closing bracket and a second statement. The procedure reports
            // an exception through two pipe messages and sends no result set. The user table still
            // holds its 3 rows afterwards.
            StoredProcedures.SelectManyLookup(session, "Security_User]; DROP TABLE Security_User; --", "UserGuid", "UserName");
            Assert.Empty(SqlContext.Pipe.ResultSets);
            Assert.Equal("An exception occured", SqlContext.Pipe.Messages[0]);
            Assert.StartsWith("Message: ", SqlContext.Pipe.Messages[1]);
            Assert.Equal(3, scalar("SELECT COUNT(*) FROM Security_User"));

            SqlContext.Pipe.Clear();
            // A column that does not exist is reported in the same two-message form.
            StoredProcedures.SelectManyLookup(session, "Module_Ribbon", "NoSuchColumn", "RibbonName");
            Assert.Empty(SqlContext.Pipe.ResultSets);
            Assert.Equal("An exception occured", SqlContext.Pipe.Messages[0]);
            Assert.StartsWith("Message: ", SqlContext.Pipe.Messages[1]);
        }
    }
}
