using System;
using System.Configuration;
using System.Data;
using System.IO;
using System.Net;
using System.Xml;
using Genesis.Client.Common.Classes;
using Genesis.Client.Module.Classes;
using Genesis.Client.Security.Classes;
using Genesis.Common.Classes;
using Genesis.Stubs.WebServices;
using Xunit;
using CommandType = Genesis.Client.Common.WebService.Genesis.CommandType;

namespace Genesis.Tests
{
    /// <summary>
    /// The web services stand-in, started in this process on the test config's address, on a new
    /// copy of the seeded database.
    /// </summary>
    public class ServerFixture : IDisposable
    {
        /// <summary>
        /// Guid of the seeded management application, the application the administrator signs in
        /// to.
        /// </summary>
        public static readonly Guid Management = new Guid("21000000-0000-0000-0000-000000000001");
        public readonly Server Server;

        public ServerFixture()
        {
            // Deleting the database file makes the server start on a new copy of the seed, and
            // removing the exception log means the logging test reads only its own entry.
            File.Delete("genesis-tests.db");
            File.Delete("Exception.log");
            Server = new Server();
            Server.Start();
        }

        public void Dispose()
        {
            // Stops the server once the collection's tests are done.
            Server.Stop();
        }

        public static Guid SignIn()
        {
            // A failed sign-in returns Guid.Empty, and this method stores whatever guid comes back
            // without checking it.
            Guid session = new SecurityProvider().AuthorizeUser("Administrator", "Genesis", Management);
            ServiceProviderBase.SessionGuid = session;
            return session;
        }
    }

    [CollectionDefinition("Server")]
    public class ServerCollection : ICollectionFixture<ServerFixture>
    {
    }

    [Collection("Server")]
    public class ServiceTests
    {
        static object[] column(DataTable table, string name)
        {
            // Returns the boxed values of one column in row order, so they can be compared with
            // object arrays.
            return Array.ConvertAll(table.Select(), row => row[name]);
        }

        [Fact]
        public void ModuleClientCallsServeTheSessionsGrants()
        {
            ServerFixture.SignIn();
            ModuleProvider provider = new ModuleProvider();
            Assert.Equal(new object[] { "Home", "Management" }, column(provider.GetApplicationRibbons(), "RibbonName"));
            Assert.Equal(new object[] { "Security", "Module" }, column(provider.GetRibbonBars(new Guid("24000000-0000-0000-0000-000000000002")), "RibbonBarName"));
            // Seven bar items are served for the given ribbon bar when Guid.Empty is passed as the
            // second argument.
            Assert.Equal(7, provider.GetBarItems(new Guid("25000000-0000-0000-0000-000000000003"), Guid.Empty).Rows.Count);
            DataTable files = provider.GetApplicationFiles(Guid.Empty);
            Assert.Equal(new object[] { "Genesis.Client.Host.dll", "Genesis.Management.Commands.dll" }, column(files, "FileName"));
            // Rows[1] is the commands assembly, which has eight commands in the seed.
            Assert.Equal(8, provider.GetApplicationCommands((Guid)files.Rows[1]["FileGuid"]).Rows.Count);
        }

        [Fact]
        public void SecurityAndGenesisServeTheLogin()
        {
            // A wrong password returns Guid.Empty rather than throwing.
            Assert.Equal(Guid.Empty, new SecurityProvider().AuthorizeUser("Administrator", "wrong", ServerFixture.Management));
            Guid session = ServerFixture.SignIn();
            GenesisProvider provider = new GenesisProvider();
            // The connection string is passed by name, and the returned table takes the name
            // passed in, as checked next.
            DataTable applications = provider.ExecuteTable("select distinct ma.applicationGuid, ma.applicationname from module_application ma inner join security_applicationrole sar on sar.applicationguid = ma.applicationguid inner join security_userrole sur on sur.roleguid = sar.roleguid inner join security_user su on su.userguid = sur.userguid where su.username = @username", "GenesisConnectionString", CommandType.Text, "ApplicationLookup", DataParameterFactory.CreateParameter("@username", "administrator"));
            Assert.Equal("ApplicationLookup", applications.TableName);
            Assert.Equal(ServerFixture.Management, Assert.Single(applications.Select())["ApplicationGuid"]);
            // The new session is recorded on the server with the administrator's user guid.
            Assert.Equal(new Guid("11000000-0000-0000-0000-000000000001"), provider.ExecuteScalar("SELECT UserGuid FROM Security_Session WHERE SessionGuid = @SessionGuid ", "GenesisConnectionString", CommandType.Text, "UserGuidTable", DataParameterFactory.CreateParameter("@SessionGuid", session)));
        }

        static DataRow single(DataTable table)
        {
            return Assert.Single(table.Select());
        }

        [Fact]
        public void ApplicationMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            // Insert returns the new row's id: after two seeded applications the new one gets 3,
            // and the list later holds ids 1, 2 and 3.
            Assert.Equal(3, provider.ApplicationInsert(guid, "Accounts", "Ledgers", 3, true));
            Assert.Equal("Ledgers", single(provider.ApplicationGetByApplicationGuid(guid))["ApplicationDescription"]);
            // An update whose id does not match the row's guid returns false, while the matching
            // id 3 succeeds.
            Assert.False(provider.ApplicationUpdate(guid, 2, "Moved", "", 3, true));
            Assert.True(provider.ApplicationUpdate(guid, 3, "Accounting", "Books", 4, false));
            DataRow row = single(provider.ApplicationGetByApplicationGuid(guid));
            Assert.Equal(new object[] { "Accounting", "Books", 4, false }, new[] { row["ApplicationName"], row["ApplicationDescription"], row["ApplicationOrder"], row["ApplicationVisible"] });
            Assert.Equal(new object[] { 1, 2, 3 }, column(provider.ApplicationGetList(), "ApplicationId"));
        }

        [Fact]
        public void FileMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            Guid reporting = new Guid("21000000-0000-0000-0000-000000000002");
            // The new file gets id 4, after three seeded files; the update with id 3 fails and the
            // one with id 4 succeeds.
            Assert.Equal(4, provider.FileInsert(guid, reporting, "Genesis.Accounts.dll", "Ledgers", "", "", 7, 1, 2, 3, 4, 3));
            Assert.False(provider.FileUpdate(guid, 3, reporting, "Genesis.Accounts.dll", "", "", "", 7, 1, 2, 3, 4, 3));
            Assert.True(provider.FileUpdate(guid, 4, reporting, "Genesis.Accounts.dll", "Books", "bin", "http://files.test/", 7, 5, 6, 7, 8, 3));
            DataRow row = single(provider.FileGetByFileGuid(guid));
            // The description, path and the major and revision version numbers read back are the
            // values from the second update.
            Assert.Equal(new object[] { "Books", "bin", 5, 8 }, new[] { row["FileDescription"], row["FilePath"], row["FileVersionMajor"], row["FileVersionRevision"] });
            // Looking up file type 7 returns only the new file, so no seeded file has that type.
            Assert.Equal(guid, single(provider.FileGetByFileTypeId(7))["FileGuid"]);
            Assert.Equal(4, provider.FileGetList().Rows.Count);
        }

        [Fact]
        public void CommandMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            Guid file = new Guid("22000000-0000-0000-0000-000000000002");
            // The new command gets id 12, after eleven seeded commands, and the list then holds
            // twelve rows.
            Assert.Equal(12, provider.CommandInsert(guid, file, "Audit", "Shows the audit", "Genesis.Audit.Show", "Genesis.ShowAudit"));
            Assert.True(provider.CommandUpdate(guid, 12, file, "Audit Trail", "Shows the audit", "Genesis.Audit.Show", "Genesis.ShowAudit"));
            Assert.Equal("Audit Trail", single(provider.CommandGetByCommandGuid(guid))["CommandName"]);
            Assert.Equal(12, provider.CommandGetList().Rows.Count);
            DataTable lookup = provider.CommandGetListWithNullRecord();
            // The null-record list has one row more than the plain list, and its first row is
            // entirely DBNull, placed ahead of the real rows.
            Assert.Equal(13, lookup.Rows.Count);
            Assert.All(lookup.Rows[0].ItemArray, value => Assert.Equal(DBNull.Value, value));
        }

        [Fact]
        public void RibbonMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            // The new ribbon gets id 5, after four seeded ribbons; RibbonUpdate takes the id
            // before the guid, unlike ApplicationUpdate.
            Assert.Equal(5, provider.RibbonInsert(guid, ServerFixture.Management, "Tools", 5));
            Assert.True(provider.RibbonUpdate(5, guid, ServerFixture.Management, "Utilities", 6));
            Assert.Equal("Utilities", single(provider.RibbonGetByRibbonGuid(guid))["RibbonName"]);
            Assert.Equal(5, provider.RibbonGetList().Rows.Count);
        }

        [Fact]
        public void RibbonBarMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            Assert.Equal(6, provider.RibbonBarInsert(guid, new Guid("24000000-0000-0000-0000-000000000003"), "Tools", 1));
            Assert.True(provider.RibbonBarUpdate(6, guid, new Guid("24000000-0000-0000-0000-000000000003"), "Utilities", 2));
            // The order passed to the update, 2, is what is read back.
            Assert.Equal(2, single(provider.RibbonBarGetByRibbonBarGuid(guid))["RibbonBarOrder"]);
            Assert.Equal(6, provider.RibbonBarGetList().Rows.Count);
        }

        [Fact]
        public void BarItemMaintenance()
        {
            ModuleProvider provider = new ModuleProvider();
            Guid guid = Guid.NewGuid();
            Guid bar = new Guid("25000000-0000-0000-0000-000000000004");
            Guid parent = new Guid("26000000-0000-0000-0000-000000000011");
            // The new bar item gets id 13, after twelve seeded items, and the update changes its
            // command, image, size and order, which are read back below.
            Assert.Equal(13, provider.BarItemInsert(guid, bar, parent, new Guid("23000000-0000-0000-0000-000000000005"), "Files", "files.png", 16, 1, 8));
            Assert.True(provider.BarItemUpdate(13, guid, bar, parent, new Guid("23000000-0000-0000-0000-000000000006"), "Commands", "commands.png", 32, 2, 9));
            DataRow row = single(provider.BarItemGetByBarItemGuid(guid));
            Assert.Equal(new object[] { parent, new Guid("23000000-0000-0000-0000-000000000006"), "commands.png", 32, 9 }, new[] { row["ParentBarItemGuid"], row["CommandGuid"], row["BarItemImage"], row["BarItemImageSize"], row["BarItemOrder"] });
            Assert.Equal(13, provider.BarItemGetList().Rows.Count);
            DataTable lookup = provider.BarItemGetListWithNullRecord();
            // As with commands, the null-record list adds a leading all-DBNull row to the thirteen
            // real ones.
            Assert.Equal(14, lookup.Rows.Count);
            Assert.All(lookup.Rows[0].ItemArray, value => Assert.Equal(DBNull.Value, value));
        }

        [Fact]
        public void ExceptionProviderLogsTheChainAndTheClient()
        {
            Exception chain = new Exception("outer", new InvalidOperationException("middle", new ArgumentException("inner <&>")));
            new ExceptionProvider().LogException(chain);
            XmlDocument log = new XmlDocument();
            // Exception.log holds XML fragments without a single root, so the text is wrapped in a
            // Log element before it is parsed.
            log.LoadXml("<Log>" + File.ReadAllText("Exception.log") + "</Log>");
            // Each inner exception nests as a child Exception element, three deep here, and its
            // message is stored as text, so the markup characters come back intact.
            Assert.Equal("inner <&>", log.SelectSingleNode("//Root/Exception/Exception/Exception/Message").InnerText);
            // The client information records the first address of the host name and the current
            // user name.
            Assert.Equal(Dns.GetHostEntry(Dns.GetHostName()).AddressList[0].ToString(), log.SelectSingleNode("//Root/ClientInformation/localaddress").InnerText);
            Assert.Equal(Environment.UserName, log.SelectSingleNode("//Root/ClientInformation/username").InnerText);

            ExceptionProvider unreachable = new ExceptionProvider();
            // Only this instance's service address is changed, to a local port, so the call fails
            // to connect while other providers keep using the running server.
            unreachable.WebService.Url = "http://localhost:1/Genesis.WebService/Exception.ASMX";
            Exception thrown = Assert.Throws<Exception>(() => unreachable.LogException(chain));
            // The failure is wrapped in an Exception whose message names the connection and whose
            // inner exception is the original chain.
            Assert.Equal("Unable to connect to exception server", thrown.Message);
            Assert.Same(chain, thrown.InnerException);
        }
    }
}
