/*
 * Unit tests for commands that open browser windows, and for two protected helpers of the client's
 * dialog and exception forms, all run against TestHost instead of the real host. The run helper
 * attaches a command to a host, replaces its parameters, executes it and requires exactly one
 * window back, and urls then reads that window's Url page properties. Protected members are
 * reached through small nested subclasses. The last test reads and closes the exception form with
 * a polling timer, because the form has to be handled on this same thread while HandleException is
 * still running.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using Genesis.Client.Common.Classes;
using Genesis.Client.Common.Forms;
using Genesis.Client.Host.Commands.Common;
using Genesis.Common.Classes;
using Genesis.Common.Interfaces;
using Genesis.Common.Tools;
using Genesis.Management.Commands.Module;
using Genesis.Management.Commands.Security;
using Xunit;
using Timer = System.Windows.Forms.Timer;
using WebBrowser = Genesis.Client.Common.Forms.WebBrowser;

namespace Genesis.Tests
{
    /// <summary>
    /// Stands in for the host program in these unit tests: it keeps the windows it is given.
    /// </summary>
    class TestHost : IHost
    {
        /// <summary>
        /// Each host gets its own session guid, and the tests compare it with the guid that appears
        /// in the addresses the commands build.
        /// </summary>
        public readonly Guid SessionGuid = Guid.NewGuid();
        /// <summary>
        /// Every form a command creates is added here rather than shown, and run requires exactly
        /// one.
        /// </summary>
        public readonly List<Form> Windows = new List<Form>();
        readonly GlobalDataSetFunctions functions;

        public TestHost()
        {
            // The global data set holds a one-row Active_Application table with only the session
            // guid, which is the value the session addresses are built from.
            DataSet globalDataSet = new DataSet();
            DataTable table = globalDataSet.Tables.Add("Active_Application");
            table.Columns.Add("SessionGuid", typeof(Guid));
            table.Rows.Add(SessionGuid);
            functions = new GlobalDataSetFunctions(globalDataSet);
        }

        public void CreateWindow(Form Window) { Windows.Add(Window); }

        public GlobalDataSetFunctions GlobalDataSetFunctions { get { return functions; } }
    }

    public class CommandTests
    {
        static WebBrowser run(ICommand command, TestHost host, params CommandParameter[] parameters)
        {
            command.Host = host;
            command.ResetCommandParameters();
            command.Parameters.AddRange(parameters);
            // Execute runs last, after the host and parameters are in place, and Assert.Single
            // fails unless exactly one window was created.
            command.Execute();
            return (WebBrowser)Assert.Single(host.Windows);
        }

        static List<string> urls(WebBrowser window)
        {
            // Collects the values of all page properties named exactly Url, in order, so a window
            // with none gives an empty list.
            return window.PageProperties.FindAll(p => p.Name == "Url").ConvertAll(p => (string)p.Value);
        }

        [Fact]
        public void ShowWebBrowserOpensTheGivenUrl()
        {
            WebBrowser window = run(new ShowWebBrowser(), new TestHost(), new CommandParameter("Url", "http://example.test/page"), new CommandParameter("Title", "Page"));
            Assert.Equal(new[] { "http://example.test/page" }, urls(window));
            Assert.Equal("Page", window.PageProperties.Find(p => p.Name == "Title").Value);
        }

        [Fact]
        public void ShowWebBrowserWithoutUrlOpensTheLocalSiteWithTheSession()
        {
            TestHost host = new TestHost();
            WebBrowser window = run(new ShowWebBrowser(), host);
            // With no Url parameter the command falls back to the local site and appends the
            // host's session guid as a query value.
            Assert.Equal(new[] { "http://localhost:1652/genesis.web/default.aspx?SessionGuid=" + host.SessionGuid }, urls(window));
        }

        [Fact]
        public void ShowWebBrowserDoesNotTakeALowerCaseUrl()
        {
            TestHost host = new TestHost();
            WebBrowser window = run(new ShowWebBrowser(), host, new CommandParameter("url", "http://example.test/"));
            // The lower-case url parameter is not read as Url: the window still carries the
            // fallback address and exactly two page properties.
            Assert.Equal(2, window.PageProperties.Count);
            Assert.Equal(new[] { "http://localhost:1652/genesis.web/default.aspx?SessionGuid=" + host.SessionGuid }, urls(window));
        }

        [Fact]
        public void SecuritySearchCarriesTheSession()
        {
            TestHost host = new TestHost();
            WebBrowser window = run(new ShowRoleSearch(), host);
            // The security search puts the session in the query string, and its gallery group name
            // is Security.
            Assert.Equal(new[] { "http://localhost/genesis.management.web/Security/Group/Default.aspx?SessionGuid=" + host.SessionGuid }, urls(window));
            Assert.Equal("Security", window.GalleryGroupName);
        }

        [Fact]
        public void ModuleSearchCarriesNoSession()
        {
            WebBrowser window = run(new ShowFileSearch(), new TestHost());
            // Unlike the security search, the module file search's address has no session query.
            Assert.Equal(new[] { "http://localhost/genesis.management.web/Module/File/Default.aspx" }, urls(window));
            Assert.Equal("Module", window.GalleryGroupName);
        }

        class PropertyDialog : DialogBase
        {
            /// <summary>
            /// Exposes the protected lookup so that its matching can be tested directly.
            /// </summary>
            public PageProperty Get(string name) { return getPageProperty(name); }
        }

        [Fact]
        public void GetPagePropertyTakesTheFirstExactMatch()
        {
            PropertyDialog dialog = new PropertyDialog();
            dialog.PageProperties.Add(new PageProperty("url", "lower"));
            dialog.PageProperties.Add(new PageProperty("Url", "first"));
            dialog.PageProperties.Add(new PageProperty("Url", "second"));
            // Matching is case-sensitive and stops at the first hit, so the lower-case entry is
            // skipped and the second Url is never reached; a name with no exact match gives null.
            Assert.Equal("first", dialog.Get("Url").Value);
            Assert.Null(dialog.Get("URL"));
        }

        class PageForm : ExceptionForm
        {
            /// <summary>
            /// Exposes the protected page builder so its output can be inspected as a string.
            /// </summary>
            public string Page(Exception exception) { return getHtmlForException(exception); }
        }

        [Fact]
        public void ExceptionPageShowsMarkupInAMessageAsText()
        {
            string page = new PageForm().Page(new Exception("<b>no such user</b>", new Exception("a & b")));
            // The messages of both the outer and the inner exception are HTML-encoded into the
            // page, so markup in them appears as text.
            Assert.Contains("&lt;b&gt;no such user&lt;/b&gt;", page);
            Assert.Contains("a &amp; b", page);
        }

        [Fact]
        public void HandleExceptionShowsWhyTheExceptionServerWasNotReached()
        {
            // No test of this class starts the web services stand-in, so logging fails.
            Exception original = new InvalidOperationException("broken");
            Exception shown = null;
            // A 50 ms WinForms timer polls the open forms; its ticks are dispatched on this thread
            // while HandleException is still running, which is how the form is found and closed.
            Timer closer = new Timer { Interval = 50 };
            closer.Tick += delegate
            {
                foreach (Form form in Application.OpenForms)
                {
                    if (form is ExceptionForm && form.Visible)
                    {
                        // The exception is captured before the form closes, because the shown
                        // exception differs from the one that was handled.
                        shown = ((ExceptionForm)form).Exception;
                        form.Close();
                        break;
                    }
                }
            };
            closer.Start();
            ExceptionHandler.HandleException(original);
            closer.Stop();
            // The form shows a wrapper whose message names the failed connection and whose inner
            // exception is the original one.
            Assert.Equal("Unable to connect to exception server", shown.Message);
            Assert.Same(original, shown.InnerException);
        }
    }
}
