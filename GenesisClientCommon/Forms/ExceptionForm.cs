/*
 * A modal dialog that shows an exception and its inner-exception chain as an HTML page in an
 * embedded browser. Setting Exception builds the whole page once and hands it to the browser, so
 * the page reflects the exception as it was at that moment. Assigning null leaves the previous
 * page in place. The static Show method creates the form, sets the exception, shows the form
 * modally and disposes of it once it closes.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Text;
using System.Windows.Forms;
using Genesis.Client.Common;
using Genesis.Client.Common.Classes;
using Genesis.Common.Classes;
using Genesis.Common.Interfaces;

namespace Genesis.Client.Common.Forms
{
    public partial class ExceptionForm : DialogBase
    {
        protected Exception exception;

        public ExceptionForm()
        {
            InitializeComponent();

            exception = null;
        }

        public Exception Exception
        {
            get { return exception; }
            set 
            {
                exception = value;
                if (exception != null)
                {
                    StringBuilder strPageSource = new StringBuilder();

                    strPageSource.Append("<html><body>");

                    strPageSource.Append("<table style=\"font-size: smaller;\" width=\"100%\" cellpadding=\"3\" cellspacing=\"0\" border=\"0\">");
                    strPageSource.AppendFormat("<tr style=\"font-size: normal; color: white; background-color: lightblue; font-weight: bold;\"><td>{0}</td><tr>", "An error has occured");
                    strPageSource.AppendFormat("<tr valing=\"top\"><td colspan=\"2\">{0}</td><tr>", getHtmlForException(exception));
                    strPageSource.AppendFormat("<tr><td>{0}</td><tr>", "You can contact <a target=\"new\" href=\"http://www.zalsaren.co.za/\">ZalsaRen</a> to report this error.");
                    strPageSource.Append("</table>");
                    strPageSource.Append("</body></html>");
                    webBrowser1.DocumentText = strPageSource.ToString();
                }
            }
        }

        /// <summary>
        /// Returns one div per exception level. Each div holds a table of Message, Source, Stack
        /// Trace and Target Site, each HTML-encoded so that markup characters in exception text
        /// show literally. The inner exception's div is nested inside and closed before this one,
        /// so a chain of three exceptions gives three nested divs.
        /// </summary>
        protected string getHtmlForException(Exception innerException)
        {
            StringBuilder strPageSource = new StringBuilder();

            strPageSource.Append("<div>");
            strPageSource.Append("<table style=\"font-size: smaller;\" width=\"100%\" cellpadding=\"0\" cellspacing=\"0\" border=\"0\">");
            strPageSource.AppendFormat("<tr valing=\"top\" style=\"font-weight: bolder; font-size: normal;\"><td>{0}</td></tr><tr><td style=\"font-size: normal; color: seagreen;\">{1}</td></tr>", "Message", WebUtility.HtmlEncode(innerException.Message));
            strPageSource.AppendFormat("<tr valing=\"top\" style=\"font-weight: bolder;\"><td>{0}</td></tr><tr><td style=\"color: gray;\">{1}</td></tr>", "Source", WebUtility.HtmlEncode(innerException.Source));
            strPageSource.AppendFormat("<tr valing=\"top\" style=\"font-weight: bolder;\"><td>{0}</td></tr><tr><td style=\"color: gray;\">{1}</td></tr>", "Stack Trace", WebUtility.HtmlEncode(innerException.StackTrace));
            // TargetSite may be null, and Convert.ToString turns that into an empty string before
            // encoding.
            strPageSource.AppendFormat("<tr valing=\"top\" style=\"font-weight: bolder;\"><td>{0}</td></tr><tr><td style=\"color: gray;\">{1}</td></tr>", "Target Site", WebUtility.HtmlEncode(Convert.ToString(innerException.TargetSite)));
            strPageSource.Append("</table>");
            strPageSource.Append("<br/>");
            if (innerException.InnerException != null)
            {
                strPageSource.Append(getHtmlForException(innerException.InnerException));
            }
            strPageSource.Append("</div>");

            return strPageSource.ToString();
        }

        static public void Show(Exception Exception)
        {
            using (ExceptionForm form = new ExceptionForm())
            {
                form.Exception = Exception;
                // ShowDialog blocks until the dialog closes, and the using block then disposes of
                // the form.
                form.ShowDialog();
            }
        }

        private void closeButton_Click(object sender, EventArgs e)
        {
            // The OK result set here is the value ShowDialog returns to its caller.
            this.DialogResult = DialogResult.OK;
            this.Close();
        }
    }
}
